' Builds and runs read-only T-SQL queries for a commission dashboard. The queries rank top
' sellers, total commissions per level-1 hierarchy member, list commission advances and list
' commissions that can be or already are linked to an advance. Each method assembles the statement
' line by line in a StringBuilder. Optional date bounds and caller text are spliced straight into
' the SQL, and the result comes back as a Recordset from
' Repositorio.ControleComissao.LoadSqlRecordset. No state is shared between calls, so the methods
' can be called in any order.
Imports UAUADODB
Imports System.Text

Partial Public Class GerComissao


#Region "Dashboard"

    ''' <summary>
    ''' Returns at most ten sellers ranked by total sold. Sales come from Vendas and
    ''' VendasRecebidas, filtered by works and sale date, and each seller's commissions are split
    ''' into released and paid amounts, filtered by payment date. Because commissions are LEFT
    ''' JOINed, a seller with sales but no matching commission still appears with both commission
    ''' columns at 0. Sellers without a Pessoas row are dropped by the inner join.
    ''' </summary>
    Public Function ConsultarTop10Corretores(ByVal empresaObra As String, ByVal dataInicioPgo As Nullable(Of Date), ByVal dataFimPgo As Nullable(Of Date),
                                 ByVal dataInicioVen As Nullable(Of Date), ByVal dataFimVen As Nullable(Of Date)) As UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim objControleComissao As New Repositorio.ControleComissao

        Try
            ' Position is numbered by ValVendido descending, and the final ORDER BY Posicao with
            ' TOP 10 keeps the ten largest sellers in rank order. Ties get distinct but arbitrary
            ' positions.
            sql.AppendLine("Select TOP 10 ROW_NUMBER() OVER(")
            sql.AppendLine("                            ORDER BY ValoresCorretores.ValVendido DESC) As Posicao,")
            sql.AppendLine("                            *")
            sql.AppendLine("FROM")
            sql.AppendLine("(")
            ' The outer grouping on seller, name and ValorTotalVenda collapses the
            ' one-row-per-status rows from below. The sale total is a grouping key, not summed, so
            ' it is never multiplied by the number of statuses. For example, status 1 rows of
            ' 100+10-5 and status 2 rows of 50 give ValComissaoLiberar 105 and ValComissaoRecebida
            ' 50.
            sql.AppendLine("        Select ControleComissao.Vendedor_Ven As CodPessoa,")
            sql.AppendLine("                ControleComissao.nome_pes As NomePessoa,")
            sql.AppendLine("                ControleComissao.ValorTotalVenda As ValVendido,")
            sql.AppendLine("                ISNULL(SUM(ControleComissao.ValorTotalComissaoLiberada), 0) As ValComissaoLiberar,")
            sql.AppendLine("                ISNULL(SUM(ControleComissao.ValorTotalComissaoPaga), 0) As ValComissaoRecebida")
            sql.AppendLine("FROM")
            sql.AppendLine("(")
            sql.AppendLine("        Select TotalVenda.Vendedor_Ven,")
            sql.AppendLine("                Pessoas.Nome_pes,")
            sql.AppendLine("                TotalVenda.ValorTotalVenda,")
            ' A status of 2 routes the net commission to the paid column and every other status to
            ' the released column. For a seller with no commission, Status_ctrc is NULL and the
            ' CAST of NULL stays NULL, so ISNULL(SUM(...), 0) above turns it into 0.
            sql.AppendLine("            Case")
            sql.AppendLine("                When Status_ctrc = 2")
            sql.AppendLine("                Then 0")
            sql.AppendLine("                Else CAST((ControleComissao.ValComissao_ctrc + ControleComissao.ValAcrescimo_ctrc - ControleComissao.ValDesconto_ctrc) As NUMERIC(18, 2))")
            sql.AppendLine("            End As ValorTotalComissaoLiberada,")
            sql.AppendLine("            Case")
            sql.AppendLine("                When Status_ctrc = 2")
            sql.AppendLine("                Then CAST((ControleComissao.ValComissao_ctrc + ControleComissao.ValAcrescimo_ctrc - ControleComissao.ValDesconto_ctrc) As NUMERIC(18, 2))")
            sql.AppendLine("                Else 0")
            sql.AppendLine("                End As ValorTotalComissaoPaga")
            sql.AppendLine("FROM")
            sql.AppendLine("(")
            ' Net sale value per seller is the total plus surcharge minus discount, summed over
            ' all qualifying sales of that seller.
            sql.AppendLine("        Select SUM(Vendas.ValorTot_Ven + Vendas.Acrescimo_Ven - Vendas.Desconto_Ven) As ValorTotalVenda,")
            sql.AppendLine("        Vendas.Vendedor_Ven")
            sql.AppendLine("FROM")
            sql.AppendLine("(")
            sql.AppendLine("        Select Vendas.Empresa_ven,")
            sql.AppendLine("                Vendas.Obra_Ven,")
            sql.AppendLine("                Vendas.Data_Ven,")
            sql.AppendLine("                Vendas.Num_Ven,")
            sql.AppendLine("                Vendas.Vendedor_Ven,")
            sql.AppendLine("                Vendas.ValorTot_Ven,")
            sql.AppendLine("                Vendas.Acrescimo_Ven,")
            sql.AppendLine("                Vendas.Desconto_Ven,")
            sql.AppendLine("                Vendas.TipoVenda_Ven")
            sql.AppendLine("        From Vendas")
            ' UNION (not UNION ALL) merges both sale tables and drops rows identical in all nine
            ' columns, so an identical sale present in both tables is counted once.
            sql.AppendLine("        UNION")
            sql.AppendLine("        Select Empresa_vrec,")
            sql.AppendLine("                Obra_VRec,")
            sql.AppendLine("                Data_VRec,")
            sql.AppendLine("                Num_VRec,")
            sql.AppendLine("                Vendedor_VRec,")
            sql.AppendLine("                ValorTot_VRec,")
            sql.AppendLine("                Acrescimo_VRec,")
            sql.AppendLine("                Desconto_VRec,")
            sql.AppendLine("                TipoVenda_VRec")
            sql.AppendLine("        From VendasRecebidas")
            sql.AppendLine(") As Vendas")
            ' Doubling single quotes keeps the comma-separated company/work list inside the string
            ' literal given to Fn_ListEmpObr. The join on its Empresa and Obra columns keeps only
            ' sales of the listed works.
            sql.AppendLine(String.Format("INNER Join Fn_ListEmpObr('{0}', ',') ON Empresa = Vendas.Empresa_ven", Replace(empresaObra, "'", "''")))
            sql.AppendLine("                                                And Obra = Vendas.Obra_Ven")
            sql.AppendLine("      WHERE Vendas.TipoVenda_Ven <> 3")

            ' With both bounds, BETWEEN is inclusive at both ends. With only one bound, the
            ' comparison is strict, so a sale dated exactly on that bound is excluded. The
            ' formatter's output is inserted unquoted, so it must already be a complete SQL date
            ' literal.
            If Not IsNothing(dataInicioVen) AndAlso Not IsNothing(dataFimVen) Then
                sql.AppendLine(String.Format("    AND (Vendas.Data_Ven BETWEEN {0} AND {1} ) ",
                                        MetodosGerais.FormatarDataBD(dataInicioVen.Value, False), MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            ElseIf Not IsNothing(dataInicioVen) Then
                sql.AppendLine(String.Format("    AND (Vendas.Data_Ven > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False)))
            ElseIf Not IsNothing(dataFimVen) Then
                sql.AppendLine(String.Format("    AND (Vendas.Data_Ven < {0} ) ", MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            End If

            sql.AppendLine("GROUP BY Vendas.Vendedor_Ven")
            sql.AppendLine(") AS TotalVenda")
            sql.AppendLine("Left Join")
            sql.AppendLine("(")
            ' Commissions are summed per person and status, skipping status 3. The payment-date
            ' filter below narrows only these sums, not the list of sellers.
            sql.AppendLine("        Select CodPes_ctrc,")
            sql.AppendLine("                SUM(ValComissao_ctrc) ValComissao_ctrc,")
            sql.AppendLine("                SUM(ValAcrescimo_ctrc) ValAcrescimo_ctrc,")
            sql.AppendLine("                SUM(ValDesconto_ctrc) ValDesconto_ctrc,")
            sql.AppendLine("                ControleComissao.Status_ctrc")
            sql.AppendLine("From ControleComissao")
            sql.AppendLine(String.Format("INNER Join Fn_ListEmpObr('{0}', ',') ON Empresa = Empresa_ctrc", Replace(empresaObra, "'", "''")))
            sql.AppendLine("                                                And Obra = Obra_ctrc")
            sql.AppendLine("WHERE Status_ctrc <> 3")

            If Not IsNothing(dataInicioPgo) AndAlso Not IsNothing(dataFimPgo) Then
                sql.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ",
                    MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False), MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            ElseIf Not IsNothing(dataInicioPgo) Then
                sql.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False)))
            ElseIf Not IsNothing(dataFimPgo) Then
                sql.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            End If

            sql.AppendLine("GROUP BY CodPes_ctrc,")
            sql.AppendLine("Status_ctrc")
            sql.AppendLine(") AS ControleComissao ON ControleComissao.CodPes_ctrc = TotalVenda.Vendedor_Ven")
            sql.AppendLine("INNER Join Pessoas ON Pessoas.cod_pes = TotalVenda.Vendedor_Ven")
            sql.AppendLine(") AS ControleComissao")
            sql.AppendLine("GROUP BY ControleComissao.Vendedor_Ven,")
            sql.AppendLine("ControleComissao.nome_pes,")
            sql.AppendLine("ValorTotalVenda")
            sql.AppendLine(") AS ValoresCorretores")
            sql.AppendLine("ORDER BY Posicao;")

            Return objControleComissao.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals net commission (value plus surcharge minus discount) per person who is a member of a
    ''' level-1 position in a hierarchy. The name is cut to 21 characters and rows are ordered from
    ''' highest to lowest amount. A commission counts only if its sale exists in Vendas or
    ''' VendasRecebidas and its work is in empresaObra. Unlike the top-10 query, both the
    ''' payment-date and the sale-date filters restrict the rows being summed.
    ''' </summary>
    Public Function ConsultarComissoesPorImobiliaria(ByVal empresaObra As String, ByVal dataInicioPgo As Nullable(Of Date), ByVal dataFimPgo As Nullable(Of Date),
                                                     ByVal dataInicioVen As Nullable(Of Date), ByVal dataFimVen As Nullable(Of Date)) As UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim objControleComissao As New Repositorio.ControleComissao

        Try
            sql.AppendLine("Select Cod_pes, SUBSTRING(nome_pes, 1, 21) AS nome_pes,")
            sql.AppendLine("        SUM(ControleComissao.ValComissao_ctrc) + SUM(ControleComissao.ValAcrescimo_ctrc) - SUM(ControleComissao.ValDesconto_ctrc) AS valorRecebido")
            sql.AppendLine("From Hierarquia As h")
            ' Hierarchy, structure and member are chained through hierarchy code and position
            ' code, and the WHERE keeps only structure level 1.
            sql.AppendLine("INNER Join dbo.HierarquiaEstrutura AS he ON he.CodHrq_hqe = h.Cod_hrq")
            sql.AppendLine("INNER Join dbo.HierarquiaIntegrante AS hi ON hi.CodCargo_hqi = he.CodCargo_hqe")
            sql.AppendLine("                                            AND hi.CodHrq_hqi = he.CodHrq_hqe")
            sql.AppendLine("INNER Join ControleComissao ON hi.CodPes_hqi = ControleComissao.CodPes_ctrc")
            sql.AppendLine("INNER Join")
            sql.AppendLine("(")
            sql.AppendLine("Select Vendas.Empresa_ven,")
            sql.AppendLine("       Vendas.Obra_Ven,")
            sql.AppendLine("       Vendas.Data_Ven,")
            sql.AppendLine("       Vendas.Num_Ven,")
            sql.AppendLine("       Vendas.Vendedor_Ven")
            sql.AppendLine("From Vendas")
            sql.AppendLine("UNION")
            sql.AppendLine("Select Empresa_vrec,")
            sql.AppendLine("        Obra_VRec,")
            sql.AppendLine("        Data_VRec,")
            sql.AppendLine("        Num_VRec,")
            sql.AppendLine("        Vendedor_VRec")
            sql.AppendLine("From VendasRecebidas")
            ' The commission is matched to its sale by company, work and sale number. A commission
            ' whose sale is in neither table is dropped by this inner join.
            sql.AppendLine(") AS Vendas ON vendas.Empresa_ven = ControleComissao.Empresa_ctrc")
            sql.AppendLine("                And vendas.Obra_Ven = controlecomissao.Obra_ctrc")
            sql.AppendLine("                And vendas.Num_Ven = controlecomissao.NumVend_ctrc")
            sql.AppendLine(String.Format("INNER Join Fn_ListEmpObr('{0}', ',') ON Empresa = ControleComissao.Empresa_ctrc", Replace(empresaObra, "'", "''")))
            sql.AppendLine("                                                And Obra = ControleComissao.Obra_ctrc")
            sql.AppendLine("INNER Join Pessoas ON cod_pes = CodPes_ctrc")
            sql.AppendLine("WHERE he.NumNivel_hqe = 1")
            sql.AppendLine("        And Status_ctrc <> 3")

            ' Same bound rules as the other filters: inclusive BETWEEN with both dates, strict
            ' comparison with one, no filter with neither.
            If Not IsNothing(dataInicioPgo) AndAlso Not IsNothing(dataFimPgo) Then
                sql.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ",
                    MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False), MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            ElseIf Not IsNothing(dataInicioPgo) Then
                sql.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioPgo.Value, False)))
            ElseIf Not IsNothing(dataFimPgo) Then
                sql.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", MetodosGerais.FormatarDataBD(dataFimPgo.Value, False)))
            End If

            If Not IsNothing(dataInicioVen) AndAlso Not IsNothing(dataFimVen) Then
                sql.AppendLine(String.Format("    AND (Vendas.Data_Ven BETWEEN {0} AND {1} ) ",
                    MetodosGerais.FormatarDataBD(dataInicioVen.Value, False), MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            ElseIf Not IsNothing(dataInicioVen) Then
                sql.AppendLine(String.Format("    AND (Vendas.Data_Ven > {0} ) ", MetodosGerais.FormatarDataBD(dataInicioVen.Value, False)))
            ElseIf Not IsNothing(dataFimVen) Then
                sql.AppendLine(String.Format("    AND (Vendas.Data_Ven < {0} ) ", MetodosGerais.FormatarDataBD(dataFimVen.Value, False)))
            End If

            sql.AppendLine("GROUP BY Cod_pes, nome_pes")
            sql.AppendLine("ORDER BY valorRecebido DESC;")

            Return objControleComissao.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists commission advances on works the logged-in user may access (ObrUsr). Each row has the
    ''' total already linked to commissions as ValorAbatido, summing to 0 when there is no link. It
    ''' may be narrowed by person and by advance date, and optionally to advances with a remaining
    ''' balance.
    ''' </summary>
    Public Function ConsultaAdiantamentosPessoa(ByVal codPessoa As Nullable(Of Integer), ByVal dataInicio As Nullable(Of Date), ByVal dataFim As Nullable(Of Date),
                                                ByVal usrLogado As String, Optional ByVal saldo As Nullable(Of Boolean) = False) As UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim objControleComissao As New Repositorio.ControleComissao

        Try
            sql.AppendLine("Select *")
            sql.AppendLine("FROM")
            sql.AppendLine("(")
            sql.AppendLine("Select AdiantamentoComissao.Num_adc, ")
            sql.AppendLine("AdiantamentoComissao.Valor_adc,")
            sql.AppendLine("AdiantamentoComissao.ValorRes_adc,")
            sql.AppendLine("AdiantamentoComissao.Data_adc,")
            sql.AppendLine("AdiantamentoComissao.UsrCad_adc,")
            sql.AppendLine("AdiantamentoComissao.DataCad_adc,")
            sql.AppendLine("AdiantamentoComissao.CodPes_adc,")
            sql.AppendLine("Pessoas.Nome_pes As NomeVendedor_nome_pes, ")
            sql.AppendLine("SUM(COALESCE(VinculoAdiantamentoComissao.ValorVinculado_vac, 0)) As ValorAbatido,")
            sql.AppendLine("AdiantamentoComissao.EmpresaProcPar_adc AS Empresa,")
            sql.AppendLine("AdiantamentoComissao.ObraProcParc_adc As Obra,")
            ' An advance tied to a parcel process reports that process number with Origem 0.
            ' Otherwise it reports the sale number with Origem 1.
            sql.AppendLine("Case")
            sql.AppendLine("WHEN AdiantamentoComissao.NumProcPar_adc Is Not NULL")
            sql.AppendLine("THEN AdiantamentoComissao.NumProcPar_adc")
            sql.AppendLine("Else AdiantamentoComissao.NumVen_adc")
            sql.AppendLine("End As Numero,")
            sql.AppendLine("Case")
            sql.AppendLine("WHEN AdiantamentoComissao.NumProcPar_adc Is Not NULL")
            sql.AppendLine("THEN 0")
            sql.AppendLine("Else 1")
            sql.AppendLine("End As Origem, ")
            sql.AppendLine("ClienteVenda.nome_pes AS Nome_Cliente,")
            sql.AppendLine("ClienteVenda.cod_pes AS Codigo_Cliente")
            sql.AppendLine("From AdiantamentoComissao")
            sql.AppendLine("INNER Join Pessoas ON AdiantamentoComissao.CodPes_adc = Pessoas.cod_pes")
            sql.AppendLine("INNER Join ObrUsr ON AdiantamentoComissao.EmpresaProcPar_adc = ObrUsr.Emp_uo")
            sql.AppendLine("And AdiantamentoComissao.ObraProcParc_adc = ObrUsr.Obr_uo")
            ' The link rows are LEFT JOINed on advance number and person so that advances without
            ' links survive, and the SUM collapses multiple links into one row per advance.
            sql.AppendLine("Left Join VinculoAdiantamentoComissao ON AdiantamentoComissao.Num_adc = VinculoAdiantamentoComissao.NumAdc_vac")
            sql.AppendLine("And AdiantamentoComissao.CodPes_adc = VinculoAdiantamentoComissao.CodPesCrtc_vac")
            ' The client is looked up only in VendasRecebidas by company, work and sale number, so
            ' Nome_Cliente and Codigo_Cliente are NULL when no such received sale exists.
            sql.AppendLine("Left Join VendasRecebidas ON VendasRecebidas.Empresa_Vrec = AdiantamentoComissao.EmpresaProcPar_adc")
            sql.AppendLine("And VendasRecebidas.Obra_Vrec = AdiantamentoComissao.ObraProcParc_adc")
            sql.AppendLine("And VendasRecebidas.Num_Vrec = AdiantamentoComissao.NumVen_adc")
            sql.AppendLine("Left Join Pessoas AS ClienteVenda ON ClienteVenda.cod_pes = VendasRecebidas.Cliente_Vrec")
            ' Quotes in the login are doubled so it stays inside the literal. Only works mapped to
            ' this user pass the inner join with ObrUsr.
            sql.AppendLine(String.Format("WHERE (ObrUsr.Usr_uo = '{0}')", Replace(usrLogado, "'", "''")))
            If Not IsNothing(codPessoa) Then
                sql.AppendLine(String.Format("    AND(Pessoas.Cod_Pes = '{0}') ", codPessoa))
            End If

            If Not IsNothing(dataInicio) AndAlso Not IsNothing(dataFim) Then
                sql.AppendLine(String.Format("    AND(AdiantamentoComissao.Data_adc BETWEEN {0} AND {1} ) ",
                    MetodosGerais.FormatarDataBD(dataInicio.Value, False), MetodosGerais.FormatarDataBD(dataFim.Value, False)))
            ElseIf Not IsNothing(dataInicio) Then
                sql.AppendLine(String.Format("    AND (AdiantamentoComissao.Data_adc > {0} ) ", MetodosGerais.FormatarDataBD(dataInicio.Value, False)))
            ElseIf Not IsNothing(dataFim) Then
                sql.AppendLine(String.Format("    AND (AdiantamentoComissao.Data_adc < {0} ) ", MetodosGerais.FormatarDataBD(dataFim.Value, False)))
            End If

            ' When saldo is True, only advances with ValorRes_adc above zero are kept. A Nothing
            ' value behaves like False in this If, so the filter is then skipped.
            If saldo Then
                sql.AppendLine("    AND(AdiantamentoComissao.ValorRes_adc > 0)")
            End If

            ' Every non-aggregated column selected above must appear here, including
            ' NumProcPar_adc and NumVen_adc, which feed the CASE expressions.
            sql.AppendLine("GROUP BY AdiantamentoComissao.Num_adc, ")
            sql.AppendLine("AdiantamentoComissao.CodPes_adc,")
            sql.AppendLine("AdiantamentoComissao.Valor_adc,")
            sql.AppendLine("AdiantamentoComissao.ValorRes_adc,")
            sql.AppendLine("AdiantamentoComissao.Data_adc,")
            sql.AppendLine("AdiantamentoComissao.UsrCad_adc,")
            sql.AppendLine("AdiantamentoComissao.DataCad_adc,")
            sql.AppendLine("Pessoas.Nome_pes,")
            sql.AppendLine("AdiantamentoComissao.NumProcPar_adc,")
            sql.AppendLine("AdiantamentoComissao.EmpresaProcPar_adc,")
            sql.AppendLine("AdiantamentoComissao.ObraProcParc_adc,")
            sql.AppendLine("AdiantamentoComissao.NumVen_adc,")
            sql.AppendLine("ClienteVenda.nome_pes,")
            sql.AppendLine("ClienteVenda.cod_pes")
            sql.AppendLine(") AS AdiantamentoComissao;")

            Return objControleComissao.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the commissions of one person with status 1 on works the logged-in user may access.
    ''' Each row has its net value (commission plus surcharge minus discount) and a constant 0 in
    ''' ValorVinc_ctrc. The join to Pessoas only requires that the person record exists.
    ''' </summary>
    Public Function ConsultaComissoesParaVinculo(ByVal codPessoa As Integer, ByVal usrLogado As String) As UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim objControleComissao As New Repositorio.ControleComissao

        Try
            sql.AppendLine("Select NumComissao_ctrc")
            sql.AppendLine(", Empresa_ctrc")
            sql.AppendLine(", Obra_ctrc")
            sql.AppendLine(", NumVend_ctrc")
            sql.AppendLine(", valComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc AS Valor_ctrc")
            sql.AppendLine(", DataLiberacao_ctrc")
            sql.AppendLine(", 0 As ValorVinc_ctrc")
            sql.AppendLine("From ControleComissao")


            sql.AppendLine("INNER Join Pessoas")
            sql.AppendLine("On  ControleComissao.CodPes_ctrc = Pessoas.cod_pes")

            sql.AppendLine("INNER Join ObrUsr")
            sql.AppendLine("    On  ControleComissao.Empresa_ctrc = ObrUsr.Emp_uo")
            sql.AppendLine("    And ControleComissao.Obra_ctrc = ObrUsr.Obr_uo")

            ' Quotes in the login are doubled for the literal. The numeric codPessoa is inserted
            ' without quotes.
            sql.AppendLine(String.Format("WHERE(ObrUsr.Usr_uo ='{0}')", Replace(usrLogado, "'", "''")))
            sql.AppendLine(String.Format("       And (CodPes_ctrc = {0})", codPessoa))
            sql.AppendLine("       And (Status_ctrc = 1)")

            Return objControleComissao.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the commission links of one advance, or of all advances when numAdiantamento is
    ''' Nothing, because no WHERE is added then. Each link is joined to its commission by company,
    ''' person, work, sale and commission number, so a link without a matching commission is
    ''' dropped.
    ''' </summary>
    Public Function ConsultaComissoesVinculadas(ByVal numAdiantamento As Nullable(Of Integer)) As UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim objControleComissao As New Repositorio.ControleComissao

        Try

            ' The position label is code, " - ", description. Because Cargos is LEFT JOINed, a
            ' missing position makes the whole label NULL under SQL Server's default NULL
            ' concatenation.
            sql.AppendLine("Select CodPesCrtc_vac, ControleComissao.CodCargo_ctrc + ' - ' + Cargos.Descr_cad AS CodCargo_ctrc, VinculoAdiantamentoComissao.EmpresaCrtc_vac,")
            sql.AppendLine("VinculoAdiantamentoComissao.ObraCrtc_vac, VinculoAdiantamentoComissao.NumVendCrtc_vac,")
            sql.AppendLine("Vendas.Data_Ven, VinculoAdiantamentoComissao.NumComissaoCtrc_vac,")
            sql.AppendLine("ControleComissao.ValComissao_ctrc, VinculoAdiantamentoComissao.ValorVinculado_vac,")
            sql.AppendLine("VinculoAdiantamentoComissao.DataCad_vac, VinculoAdiantamentoComissao.UsrCad_vac, NumRecibo_ctrc")
            sql.AppendLine("From VinculoAdiantamentoComissao")

            sql.AppendLine("INNER Join AdiantamentoComissao On AdiantamentoComissao.Num_adc = NumAdc_vac")

            sql.AppendLine("INNER Join Pessoas On CodPesCrtc_vac = Pessoas.cod_pes")

            sql.AppendLine("INNER Join ControleComissao On  VinculoAdiantamentoComissao.EmpresaCrtc_vac = ControleComissao.Empresa_ctrc")
            sql.AppendLine("And VinculoAdiantamentoComissao.CodPesCrtc_vac = ControleComissao.CodPes_ctrc")
            sql.AppendLine("And VinculoAdiantamentoComissao.ObraCrtc_vac = ControleComissao.Obra_ctrc")
            sql.AppendLine("And VinculoAdiantamentoComissao.NumVendCrtc_vac = ControleComissao.NumVend_ctrc")
            sql.AppendLine("And VinculoAdiantamentoComissao.NumComissaoCtrc_vac = ControleComissao.NumComissao_ctrc")
            sql.AppendLine("Left Join Cargos ON ControleComissao.CodCargo_ctrc = Cargos.Cod_cad")

            ' The sale date comes from either sale table through a LEFT JOIN, so Data_Ven is NULL
            ' when the commission's sale is in neither table. The link row is kept either way.
            sql.AppendLine("Left Join(")
            sql.AppendLine("SELECT Cliente_Ven,")
            sql.AppendLine("Empresa_Ven,")
            sql.AppendLine("Obra_Ven,")
            sql.AppendLine("Num_Ven,")
            sql.AppendLine("Data_Ven")
            sql.AppendLine("From Vendas UNION Select Cliente_VRec As Cliente_Ven,")
            sql.AppendLine("Empresa_VRec AS Empresa_Ven,")
            sql.AppendLine("Obra_VRec As Obra_Ven,")
            sql.AppendLine("Num_VRec AS Num_Ven,")
            sql.AppendLine("Data_VRec AS Data_Ven")
            sql.AppendLine("From VendasRecebidas")
            sql.AppendLine(") AS Vendas")
            sql.AppendLine("On  Vendas.Num_Ven = ControleComissao.NumVend_ctrc")
            sql.AppendLine("And Vendas.Obra_Ven = ControleComissao.Obra_ctrc")
            sql.AppendLine("And Vendas.Empresa_ven = ControleComissao.Empresa_ctrc")

            If Not IsNothing(numAdiantamento) Then
                sql.AppendLine(String.Format("WHERE(VinculoAdiantamentoComissao.NumAdc_vac = {0})", numAdiantamento))
            End If

            Return objControleComissao.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
