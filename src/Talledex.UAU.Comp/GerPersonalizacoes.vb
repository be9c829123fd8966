' Reads real-estate units (UnidadePer) with their contract type, block code, computed price, total
' value and status text, and sets a unit's sale status back from live proposals and reservations.
' ConsultarPersonalizacoesComPrecos builds a grouped SELECT and takes its WHERE from
' MontaWherePersonalizacoes, then adds chart and mirror filters before the GROUP BY. The two
' BuscaUnidades functions join the same kind of data but append a WHERE text supplied by the
' caller. VoltarStatusUnidade reads the status, runs an UPDATE, reads the status again and logs
' any change. Each method builds its SQL as text and runs it through a repository object it
' creates itself, so nothing is shared between calls.
Imports System.Text
Imports UAUADODB

Imports Talledex.UAU.Repositorio

<ComClass()>
Partial Public Class GerPersonalizacoes
#Region "Implements IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' ComClass exposes this type to COM, which creates objects through a public parameterless
    ''' constructor; this constructor only resets the disposal flag.
    ''' </summary>
    Public Sub New()
        disposedValue = False 'O valor inicial é False.
    End Sub

#End Region

#Region "Método de Persistência"


        ''' <summary>
        ''' Returns one row per unit, and per PlanProd item where one exists, for a product and
        ''' company. For contract types 1, 2 and 4 the minimum price is the unit's own
        ''' ValPreco_unid. For any other type it is PorcentPr_Unid percent of the category price in
        ''' force on DataTabelaPreco. Example: PorcentPr_Unid 80 and Valor_cpp 1000 give PrecoMin
        ''' 800, and Qtde_Unid 2 then gives ValorTotal 1600. Vendido_unid is also turned into a
        ''' status label.
        ''' </summary>
        Public Function ConsultarPersonalizacoesComPrecos(Usuario As String, NumEmpresa As Short, NumProduto As Integer,
                                        Optional CodObra As String = Nothing,
                                        Optional NumPersonalizacao As Integer = 0,
                                        Optional ConsultarApenasNAOVendidos As Boolean = False,
                                        Optional TipoContrato As EnumTipoContratoUnidade = EnumTipoContratoUnidade.Venda,
                                        Optional DataTabelaPreco As DateTime = Nothing,
                                        Optional CamposPerson As String = Nothing,
                                        Optional StatusPerson As String = Nothing,
                                        Optional NumEspelho As Integer = 0,
                                        Optional FiltroTipoContratoGrafico As EnumFiltroGraficoTipoContrato = EnumFiltroGraficoTipoContrato.SemFiltro) As Recordset

            Dim Consulta As New System.Text.StringBuilder

            Try
                'Com Campos
                With Consulta
                    ' Every entry ends with a comma, so the optional extra columns and then "
                    ' Item_ppl" can be joined straight onto this list in both the SELECT and the
                    ' GROUP BY.
                    .Append("Anexos_unid,")
                    .Append("Prod_unid,")
                    .Append("Empresa_unid,")
                    .Append("NumPer_unid,")
                    .Append("Obra_unid,")
                    .Append("NumObe_unid,")
                    .Append("Cod_obe,")
                    .Append("FracaoIdeal_unid,")
                    .Append("Identificador_unid,")
                    .Append("Qtde_unid,")
                    .Append("Codigo_unid,")
                    .Append("PorcentPr_Unid,")
                    .Append("Vendido_unid,")
                    .Append("NumCategStatus_unid,")
                    .Append("TipoContrato_udt,")
                    .Append("ReterPrimAluguel_udt,")
                    .Append("DataCad_unid,")
                    .Append("UsrCad_unid,")
                    .Append("ObjEspelhoTop_unid,")
                    .Append("ObjEspelhoLeft_unid,")
                End With

                ' The same string is reused in the GROUP BY at the end. A column added to the list
                ' is grouped automatically, which keeps the non-aggregated SELECT columns and the
                ' GROUP BY in step.
                Dim CamposUnidadePer As String = Consulta.ToString

                ' A new builder starts the real query, so the column list is kept only in
                ' CamposUnidadePer.
                Consulta = New StringBuilder

                ' An omitted DateTime argument is DateTime.MinValue, which equals the time-only
                ' literal #12:00:00 AM# (midnight of 1/1/0001), so both tests catch it and today's
                ' price table is used.
                If IsNothing(DataTabelaPreco) Or DataTabelaPreco = #12:00:00 AM# Then
                    DataTabelaPreco = Date.Today
                End If

                ' Each extra column (a list ending in ",") goes into SELECT and GROUP BY as a quoted name.
                If CamposPerson IsNot Nothing Then CamposPerson = String.Join(",", CamposPerson.Split(","c).Select(Function(campo) If(campo.Trim() = "", "", "[" & campo.Trim().Replace("]", "]]") & "]")))

                ' TabValMin keeps, for each price code and company, the row of this product whose
                ' Data_cpp is the latest date on or before DataTabelaPreco. With rows dated in
                ' January and March and a table date in February, only the January row joins. The
                ' date goes into the SQL as MM/dd/yyyy. PlanProd rows join only with QtdeVen_ppl >
                ' 0, and Max() folds several contracts of one item into one value. For
                ' Vendido_unid 1 the label is 'Locada' when the contract type is 1 or 2 and
                ' 'Vendida' otherwise.
                Consulta.Append("SELECT " & CamposUnidadePer & CamposPerson & " Item_ppl," &
                                "Max(PorcentComissao_ppl) as PorcentComissao_ppl, " &
                                "  Max(Contrato_ppl) as Contrato_ppl, Max(Controle_ppl) as Controle_ppl, " &
                                " CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 4) THEN UnidadePer.ValPreco_unid " &
                                "ELSE (UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp) END AS PrecoMin, " &
                                "CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 4) " &
                                "THEN (UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid) " &
                                "ELSE (UnidadePer.Qtde_Unid * (UnidadePer.PorcentPr_Unid / 100 * TabValMin.Valor_cpp)) END AS ValorTotal, " &
                                " CASE " &
                                "   WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível' " &
                                "   WHEN UnidadePer.Vendido_unid = 1 THEN CASE " &
                                "                     WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2) THEN " &
                                "                       'Locada' " &
                                "                     ELSE 'Vendida' " &
                                "                   End " &
                                "   WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado' " &
                                "   WHEN UnidadePer.Vendido_unid = 3 THEN 'Proposta' " &
                                "   WHEN UnidadePer.Vendido_unid = 4 THEN 'Quitado' " &
                                "   WHEN UnidadePer.Vendido_unid = 5 THEN 'Escriturado' " &
                                "   WHEN UnidadePer.Vendido_unid = 6 THEN 'Em venda' " &
                                "   WHEN UnidadePer.Vendido_unid = 7 THEN 'Suspenso' " &
                                "   WHEN UnidadePer.Vendido_unid = 8 THEN 'Fora de venda' " &
                                "   WHEN UnidadePer.Vendido_unid = 9 THEN 'Em acerto' " &
                                "   WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação' " &
                                " END     AS Descr_status " &
                                " FROM UnidadePer " &
                                "LEFT JOIN PlanProd  " &
                                    "ON PlanProd.Empresa_ppl = UnidadePer.Empresa_unid " &
                                    " AND PlanProd.Obra_ppl = UnidadePer.Obra_unid " &
                                    " AND PlanProd.Prod_ppl = UnidadePer.Prod_unid " &
                                    " AND PlanProd.QtdeVen_ppl > 0 " &
                                    " AND PlanProd.Prod_ppl > 0  " &
                                "LEFT JOIN ObrUsr ON Empresa_unid = Emp_uo AND Obra_unid = Obr_uo " &
                                "LEFT JOIN(SELECT Empresa_cpp, Codigo_cpp, Valor_cpp, Data_cpp " &
                                "FROM CategoriasPrecoProd WHERE (NumProd_cpp = " & NumProduto & ") " &
                                "AND EXISTS " &
                                    "(SELECT Codigo_cpp " &
                                    "FROM CategoriasPrecoProd " &
                                    "AS CatPre WHERE (CatPre.NumProd_cpp = " & NumProduto & ") " &
                                        "AND (CatPre.Data_cpp <= '" & DataTabelaPreco.ToString("MM/dd/yyyy") & "')  " &
                                        "AND CategoriasPrecoProd.Codigo_cpp = CatPre.Codigo_cpp " &
                                        "AND CategoriasPrecoProd.Empresa_cpp = CatPre.Empresa_cpp " &
                                        "GROUP BY Codigo_cpp HAVING Max(Data_cpp) = CategoriasPrecoProd.Data_cpp)) AS TabValMin " &
                                    "ON UnidadePer.codigo_unid = TabValMin.codigo_cpp " &
                                    "AND UnidadePer.Empresa_unid = TabValMin.Empresa_cpp " &
                                    "LEFT JOIN UnidadeDetalhe " &
                                    "ON UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt " &
                                    "AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt")

                ' This text continues the ON clause of the UnidadeDetalhe join opened at the end
                ' of the previous Append, adding NumPer as its third key, so the two Appends must
                ' stay adjacent and in this order.
                Consulta.Append(" AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt " &
                                "LEFT JOIN ObraBlocoEtapa " &
                                    "ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid " &
                                    " AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid " &
                                    " AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid " &
                                "LEFT JOIN CategoriaStatusUnidadePer " &
                                    " ON  UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup")

                ' The helper always starts its text with WHERE, so the filters appended below can
                ' all start with AND.
                Consulta.Append(MontaWherePersonalizacoes(Usuario, NumEmpresa, NumProduto, CodObra, NumPersonalizacao, ConsultarApenasNAOVendidos, TipoContrato, CamposPerson, StatusPerson))

            ' The chart filter works on the joined detail row. Venda keeps units with no detail
            ' row or a type other than 1 and 2, Aluguel keeps only types 1 and 2, and SemFiltro
            ' adds nothing.
            If FiltroTipoContratoGrafico = EnumFiltroGraficoTipoContrato.Venda Then
                Consulta.Append(" AND (UnidadeDetalhe.TipoContrato_udt IS NULL " &
                                                                      "   OR UnidadeDetalhe.TipoContrato_udt NOT IN (1,2))")
            ElseIf FiltroTipoContratoGrafico = EnumFiltroGraficoTipoContrato.Aluguel Then
                Consulta.Append(" AND (UnidadeDetalhe.TipoContrato_udt IN (1,2))")
            End If

            ' For an Integer, Nothing is 0, so this filter applies for any mirror number other
            ' than 0. It keeps only units whose obra and block (NumObe) appear in
            ' UnidadeEspelhoBloco under this company, product and mirror number.
            If NumEspelho <> Nothing Then

                Consulta.Append(" AND EXISTS (SELECT Empresa_ueo, NumProd_ueo, NumUne_ueo, ObraObe_ueo, NumObe_ueo " &
                    "            FROM UnidadeEspelhoBloco " &
                    "            WHERE (Empresa_ueo = " & NumEmpresa & ") " &
                    "               AND (NumProd_ueo = " & NumProduto & ") " &
                    "               AND (NumUne_ueo = " & NumEspelho & ") " &
                    "               AND (UnidadePer.Empresa_unid = UnidadeEspelhoBloco.Empresa_ueo) " &
                    "               AND (UnidadePer.Obra_unid = UnidadeEspelhoBloco.ObraObe_ueo) " &
                    "               AND (UnidadePer.NumObe_unid = UnidadeEspelhoBloco.NumObe_ueo))")

            End If

            ' The grouping repeats the selected columns and adds ValPreco_unid and Valor_cpp.
            ' Those two feed the CASE expressions without an aggregate, so they must be grouped
            ' too.
            Consulta.Append(" GROUP BY " & CamposUnidadePer & CamposPerson & "NumCategStatus_unid,Item_ppl,ValPreco_unid,Valor_cpp")

            Dim Default_Repositorio_Local As New Repositorio.UnidadePer()
            ' A new repository object runs the text, and its Recordset goes back to the caller
            ' unchanged.
            Dim Resultado As Recordset = Default_Repositorio_Local.LoadSqlRecordset(Consulta.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return Resultado
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see where the query
            ' failed.
            Throw
        End Try

        End Function

        ''' <summary>
        ''' Builds the WHERE text for ConsultarPersonalizacoesComPrecos from company, product, user
        ''' and optional filters, each added only when its argument is set. It relies on ObrUsr,
        ''' UnidadeDetalhe and UnidadePer being joined in the outer query under those names.
        ''' </summary>
        Private Function MontaWherePersonalizacoes(Usuario As String, NumEmpresa As Short, NumProduto As Integer,
                                              Optional CodObra As String = Nothing,
                                              Optional NumPersonalizacao As Integer = 0,
                                              Optional ConsultarApenasNAOVendidos As Boolean = False,
                                              Optional TipoContrato As EnumTipoContratoUnidade = EnumTipoContratoUnidade.Venda,
                                              Optional CamposPerson As String = Nothing,
                                              Optional StatusPerson As String = Nothing) As String

            Dim Consulta As New System.Text.StringBuilder
            Try
                Consulta.Append(" WHERE (Prod_unid = " & NumProduto & ") AND (Empresa_Unid = " & NumEmpresa & ")")
                ' ObrUsr is left-joined, so a unit passes when the user is linked to its obra, or
                ' when the obra has no user row at all. Doubling quotes keeps a name like a'b
                ' inside the literal as 'a''b'.
                Consulta.Append(" AND ((ObrUsr.Usr_uo = '" & Replace(Usuario, "'", "''") & "') OR (ObrUsr.Usr_uo IS NULL))")
                ' With this flag, only status 0 (shown as 'Disponível') and 2 ('Reservado')
                ' remain.
                If ConsultarApenasNAOVendidos Then
                    Consulta.Append(" AND (Vendido_unid IN (0,2))")
                End If
                ' An empty string is not Nothing, so it still adds a filter, on Obra_unid = ''.
                If CodObra IsNot Nothing Then
                    Consulta.Append(" AND (Obra_unid = '" & Replace(CodObra, "'", "''") & "')")
                End If

                ' A unit number takes precedence: when NumPersonalizacao is non-zero, StatusPerson
                ' is ignored.
                If NumPersonalizacao <> 0 Then
                    Consulta.Append(" AND (NumPer_unid = " & NumPersonalizacao & ")")
                ElseIf Not String.IsNullOrEmpty(StatusPerson) Then
                    ' Each comma-separated item goes through CInt before it reaches the SQL, so
                    ' "0,2" becomes IN (0,2). A non-numeric or empty item, as in "1,,2", throws,
                    ' and no query runs.
                    Consulta.Append(" AND (Vendido_unid in (" & String.Join(",", Array.ConvertAll(StatusPerson.Split(","c), Function(s) CInt(s).ToString())) & "))")
                End If

                ' TipoContrato is an enum, a value type, so this test passes on every call and the
                ' Select Case always runs. A member not listed below adds no contract filter.
                If Not IsNothing(TipoContrato) Then
                    Select Case TipoContrato
                        Case EnumTipoContratoUnidade.Venda,
                             EnumTipoContratoUnidade.PropostaVenda,
                             EnumTipoContratoUnidade.MedicaoContratoVenda
                            ' Sale-type callers also get units without a UnidadeDetalhe row, whose
                            ' TipoContrato_udt comes back NULL from the left join.
                            Consulta.Append(" AND (TipoContrato_udt = 0 OR TipoContrato_udt IS NULL)")
                        Case EnumTipoContratoUnidade.Aluguel
                            Consulta.Append(" AND (TipoContrato_udt IN(1, 2))")
                        Case EnumTipoContratoUnidade.Revenda
                            Consulta.Append(" AND (TipoContrato_udt = 4)")
                    End Select
                End If

                Return Consulta.ToString

            Catch ex As Exception
                Throw ex
            End Try

    End Function

    ''' <summary>
    ''' Runs a unit query with status text, block code, contract data, price and PlanProd item. The
    ''' caller's text is appended after the last join, so it must supply the WHERE clause itself. It
    ''' may refer to UnidadePer, UnidadeDetalhe, ObraBlocoEtapa, TabPreco and TabPlanProd, and to
    ''' [vendas] when retornaVenda is True. There is no outer GROUP BY here: PlanProd is folded per
    ''' item inside TabPlanProd instead.
    ''' </summary>
    Public Function BuscaUnidadesDeAcordoComWhereDetalhado(ByVal where As String, ByVal retornaVenda As Boolean, ByVal data_tabela_preco As Date) As Recordset

        Dim Consulta As String

        Dim Default_Repositorio_Local As New Repositorio.UnidadePer()

        Try


            Dim sb As New StringBuilder()

            With sb
                .AppendLine("SELECT UnidadePer.*, ")

                ' The Num_Ven column and the [vendas] join below are both added under
                ' retornaVenda, so they must stay under the same condition for the column to
                ' resolve.
                If retornaVenda = True Then
                    .AppendLine("[vendas].Num_Ven, ")
                End If

                .AppendLine("	    CASE ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 1 THEN CASE ")
                .AppendLine("                                                       WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2) THEN 'Locada' ")
                .AppendLine("                                                       ELSE 'Vendida' ")
                .AppendLine("                                                  END ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 3 THEN 'Proposta' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 4 THEN 'Quitado' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 5 THEN 'Escriturado' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 6 THEN 'Em venda' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 7 THEN 'Suspenso' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 8 THEN 'Fora de venda' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 9 THEN 'Em acerto' ")
                .AppendLine("            WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação' ")
                .AppendLine("       END                       AS Descr_status, ")
                .AppendLine("       ObraBlocoEtapa.Cod_obe, UnidadeDetalhe.TipoContrato_udt, UnidadeDetalhe.ReterPrimAluguel_udt, ")
                .AppendLine("       CASE ")
                .AppendLine("            WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4) THEN UnidadePer.ValPreco_unid ")
                .AppendLine("            ELSE (UnidadePer.PorcentPr_Unid / 100 * TabPreco.Valor_cpp) ")
                .AppendLine("       END                       AS PrecoMin, ")
                .AppendLine("       CASE ")
                .AppendLine("            WHEN UnidadeDetalhe.TipoContrato_udt IN (1, 2, 4) THEN (UnidadePer.Qtde_Unid * UnidadePer.ValPreco_unid) ")
                .AppendLine("            ELSE ( ")
                .AppendLine("                     UnidadePer.Qtde_Unid * (UnidadePer.PorcentPr_Unid / 100 * TabPreco.Valor_cpp) ")
                .AppendLine("                 ) ")
                .AppendLine("       END                       AS ValorTotal, ")
                .AppendLine("       TabPlanProd.Item_ppl,	 ")
                .AppendLine("       TabPlanProd.Contrato_ppl,	 ")
                .AppendLine("       TabPlanProd.Controle_ppl	 ")
                .AppendLine("FROM   UnidadePer ")

                If retornaVenda = True Then
                    .AppendLine("       LEFT JOIN ( ")
                    ' Merges direct and received sales, and their items, with UNION, then keeps
                    ' the highest sale number per company, obra, product and unit. If a unit's
                    ' items appear in sales 12 and 15, Num_Ven is 15.
                    .AppendLine("                SELECT MAX(num_ven)[Num_Ven], ")
                    .AppendLine("                       MAX(Data_Ven) [Data_Ven], ")
                    .AppendLine("                       [venda].Empresa_ven, ")
                    .AppendLine("                       [venda].Obra_Ven, ")
                    .AppendLine("                       [itensVenda].Produto_Itv, ")
                    .AppendLine("                       [itensVenda].CodPerson_Itv ")
                    .AppendLine("                FROM   ( ")
                    .AppendLine("                           SELECT Vendas.Empresa_ven, ")
                    .AppendLine("                                  Vendas.Obra_Ven, ")
                    .AppendLine("                                  Vendas.Num_Ven, ")
                    .AppendLine("                                  Vendas.Data_Ven ")
                    .AppendLine("                           FROM   Vendas ")
                    .AppendLine("                           UNION ")
                    .AppendLine("                           SELECT Empresa_vrec, ")
                    .AppendLine("                                  Obra_VRec, ")
                    .AppendLine("                                  Num_VRec, ")
                    .AppendLine("                                  Data_VRec ")
                    .AppendLine("                           FROM   VendasRecebidas ")
                    .AppendLine("                       )[venda] ")
                    .AppendLine("                       INNER JOIN ( ")
                    .AppendLine("                                SELECT Empresa_itv, ")
                    .AppendLine("                                       Obra_Itv, ")
                    .AppendLine("                                       NumVend_Itv, ")
                    .AppendLine("                                       Produto_Itv, ")
                    .AppendLine("                                       CodPerson_Itv ")
                    .AppendLine("                                FROM   ItensVenda ")
                    .AppendLine("                                UNION ")
                    .AppendLine("                                SELECT Empresa_itr, ")
                    .AppendLine("                                       Obra_Itr, ")
                    .AppendLine("                                       NumVend_Itr, ")
                    .AppendLine("                                       Produto_Itr, ")
                    .AppendLine("                                       CodPerson_Itr ")
                    .AppendLine("                                FROM   ItensRecebidas ")
                    .AppendLine("                            )[itensVenda] ")
                    .AppendLine("                            ON  [venda].Empresa_ven = [itensVenda].Empresa_itv ")
                    .AppendLine("                            AND [venda].Obra_Ven = [itensVenda].Obra_Itv ")
                    .AppendLine("                            AND [venda].Num_Ven = [itensVenda].NumVend_Itv ")
                    .AppendLine("                GROUP BY ")
                    .AppendLine("                       [venda].Empresa_ven, ")
                    .AppendLine("                       [venda].Obra_Ven, ")
                    .AppendLine("                       [itensVenda].Produto_Itv, ")
                    .AppendLine("                       [itensVenda].CodPerson_Itv ")
                    .AppendLine("            ) [vendas] ")
                    ' A left join, so units never sold still come back, with Num_Ven NULL.
                    .AppendLine("            ON  Empresa_unid = [vendas].Empresa_ven ")
                    .AppendLine("            AND Obra_unid = [vendas].Obra_Ven ")
                    .AppendLine("            AND Prod_unid = [vendas].Produto_Itv ")
                    .AppendLine("            AND NumPer_unid = [vendas].CodPerson_Itv ")
                End If

                .AppendLine("LEFT JOIN UnidadeDetalhe ")
                .AppendLine("            ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
                .AppendLine("            AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
                .AppendLine("            AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
                .AppendLine("LEFT JOIN ObraBlocoEtapa ")
                .AppendLine("            ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
                .AppendLine("            AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid ")
                .AppendLine("            AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
                .AppendLine("LEFT JOIN ( ")
                .AppendLine("			SELECT Empresa_cpp, ")
                .AppendLine("				   Codigo_cpp, ")
                .AppendLine("				   Valor_cpp, ")
                .AppendLine("				   Data_cpp, ")
                .AppendLine("                  numprod_cpp")
                .AppendLine("			FROM   CategoriasPrecoProd ")
                .AppendLine("			WHERE  EXISTS ( ")
                .AppendLine("						   SELECT Codigo_cpp ")
                .AppendLine("						   FROM   CategoriasPrecoProd AS CatPre ")
                ' Same rule as TabValMin in ConsultarPersonalizacoesComPrecos: only the latest
                ' price row dated on or before data_tabela_preco survives per code and company.
                ' Here the subquery is not limited to one product.
                .AppendLine("						   WHERE  (CatPre.Data_cpp <= '" & data_tabela_preco.ToString("MM/dd/yyyy") & "')")
                .AppendLine("								  And ")
                .AppendLine("								  CategoriasPrecoProd.Codigo_cpp = CatPre.Codigo_cpp ")
                .AppendLine("								  And CategoriasPrecoProd.Empresa_cpp = CatPre.Empresa_cpp ")
                .AppendLine("						   GROUP BY ")
                .AppendLine("								  Codigo_cpp ")
                .AppendLine("						   HAVING MAX(Data_cpp) = CategoriasPrecoProd.Data_cpp ")
                .AppendLine("					   )  	 ")
                .AppendLine(") As TabPreco On  UnidadePer.codigo_unid = TabPreco.codigo_cpp ")
                .AppendLine("            And UnidadePer.Empresa_unid = TabPreco.Empresa_cpp ")
                ' Because the price subquery covers every product, this product match is what ties
                ' each unit to its own product's price.
                .AppendLine("            And unidadeper.Prod_unid = tabpreco.numprod_cpp ")
                ' Grouping by item turns several PlanProd contracts into one row per item. A unit
                ' on a product with two items still appears twice, once per item.
                .AppendLine("LEFT JOIN ( ")
                .AppendLine("			Select MAX(Contrato_ppl)  As Contrato_ppl, ")
                .AppendLine("				   MAX(Controle_ppl)  As Controle_ppl, ")
                .AppendLine("				   Empresa_ppl, Obra_ppl, Prod_ppl, Item_ppl ")
                .AppendLine("			FROM   PlanProd ")
                .AppendLine("			WHERE  QtdeVen_ppl > 0 ")
                .AppendLine("				   And Prod_ppl > 0 ")
                .AppendLine("			GROUP BY Empresa_ppl, Obra_ppl, Prod_ppl, Item_ppl ")
                .AppendLine(") As TabPlanProd On ")
                .AppendLine("		TabPlanProd.Empresa_ppl = UnidadePer.Empresa_unid ")
                .AppendLine("        And TabPlanProd.Obra_ppl = UnidadePer.Obra_unid ")
                .AppendLine("        And TabPlanProd.Prod_ppl = UnidadePer.Prod_unid ")
                ' AppendLine has put a line break before this, so the caller's text starts on its
                ' own line and needs no leading space.
                .AppendLine(where)
            End With

            Consulta = sb.ToString
            Dim rs As Recordset = Default_Repositorio_Local.LoadSqlRecordset(Consulta, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rs
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A lighter form of the detailed query: all UnidadePer columns, plus the latest sale number
    ''' when retornaVenda is True, filtered by the caller's WHERE text. There is no status, price or
    ''' PlanProd data here.
    ''' </summary>
    Public Function BuscaUnidadesDeAcordoComWhere(ByVal where As String, ByVal retornaVenda As Boolean) As Recordset

        Dim Consulta As String

        Dim Default_Repositorio_Local As New Repositorio.UnidadePer()

        Try

            Consulta = "Select "

            Consulta += " UnidadePer.* "

            If retornaVenda = True Then
                Consulta += ", [vendas].Num_Ven "
            End If

            Consulta += " FROM UnidadePer "

            If retornaVenda = True Then
                Consulta += " LEFT JOIN ( " &
                            " Select MAX(num_ven)[Num_Ven], MAX(Data_Ven) [Data_Ven], [venda].Empresa_ven, " &
                            " [venda].Obra_Ven, [itensVenda].Produto_Itv, [itensVenda].CodPerson_Itv " &
                            "FROM (  " &
                            "	Select Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven " &
                            "FROM Vendas " &
                            "     UNION " &
                            "Select Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec " &
                            "FROM VendasRecebidas " &
                            ")[venda]  " &
                            "	INNER JOIN ( " &
                            "     Select Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv " &
                            "FROM ItensVenda " &
                            "UNION " &
                            "     Select Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, CodPerson_Itr " &
                            "FROM ItensRecebidas " &
                            ")[itensVenda] " &
                            "     On  [venda].Empresa_ven = [itensVenda].Empresa_itv " &
                            "And [venda].Obra_Ven = [itensVenda].Obra_Itv " &
                            "And [venda].Num_Ven = [itensVenda].NumVend_Itv " &
                            " GROUP BY [venda].Empresa_ven, [venda].Obra_Ven, [itensVenda].Produto_Itv, [itensVenda].CodPerson_Itv " &
                            " ) [vendas] " &
                            "On  Empresa_unid = [vendas].Empresa_ven " &
                            "And Obra_unid = [vendas].Obra_Ven " &
                            "And Prod_unid = [vendas].Produto_Itv " &
                            "And NumPer_unid = [vendas].CodPerson_Itv "
            End If

            ' Both branches above end with a space, so the caller's clause can start directly with
            ' WHERE.
            Consulta += where

            Dim rs As Recordset = Default_Repositorio_Local.LoadSqlRecordset(Consulta, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return rs
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Métodos"
        ''' <summary>
        ''' Recomputes Vendido_unid for one unit from its open proposals and reservations, then logs
        ''' the change when GravarHistoricoUnidade is True. The status is read before and after the
        ''' UPDATE, so history is written only when the value really changed. Units with status 1, 4
        ''' or 5 are never touched, and when blnEmVenda is True status 6 is kept too.
        ''' </summary>
        Public Sub VoltarStatusUnidade(Empresa_unid As Short, Prod_unid As Integer, NumPer_unid As Integer,
                                       UsrLogin As String, DateNow As DateTime, blnEmVenda As Boolean,
                                       GravarHistoricoUnidade As Boolean, Optional MotivoStatus As GerVenda.EnumMensagemStatusUnidade = -1)

            Try
                Dim Consulta As New System.Text.StringBuilder

                Dim RepositorioUnidadePer As New Repositorio.UnidadePer()
                Dim RepositorioReserva As New Repositorio.Reserva()
                Dim RepositorioProposta As New Repositorio.PropostaVenda()
                Dim RepositorioPropostaItens As New Repositorio.PropostaItens()
                Dim GerAnexo As New GerAnexo()

                'Pegar status atual da Unidade - pra saber se precisa atualizar ou não.
                Dim StatusUnidade As EnumStatusUnidade = ConsultarStatusUnidade(Empresa_unid, Prod_unid, NumPer_unid)

                ' QuerySource of each repository gives the table name used in the SQL, so the
                ' statement follows whatever source those repositories report.
                Consulta.Append("UPDATE " & RepositorioUnidadePer.QuerySource)
                Consulta.Append(" Set Vendido_unid = ")

                ' When EraUnidadeDacao returns True, the unit goes to status 10 and its
                ' UnidadeVendidaDacao_unid mark is cleared, without looking at proposals or
                ' reservations.
                If EraUnidadeDacao(Empresa_unid, Prod_unid, NumPer_unid) Then
                    Consulta.Append(" 10 , ")
                    Consulta.Append("UnidadeVendidaDacao_unid = 0")
                Else
                    ' An aggregate with no GROUP BY always returns one row, with NULL when nothing
                    ' matched. So MAX(...) IS NULL means "no such row". A live proposal
                    ' (Status_pven not 3, 4 or 5) gives 3. Failing that, a reservation with status
                    ' 1 or 5 gives 2, and otherwise the result is 0.
                    Consulta.Append("     (Select Case When MAX(Empresa_pit) Is NULL Then (")
                    Consulta.Append("           Select Case When MAX(Empresa_rsv) Is NULL Then 0 Else 2 End As Valor")
                    Consulta.Append("           FROM " & RepositorioReserva.QuerySource)
                    Consulta.Append("           WHERE  (Status_rsv In (1, 5))")
                    Consulta.Append("              And (Empresa_rsv = " & Empresa_unid & ")")
                    Consulta.Append("              And (NumProd_rsv = " & Prod_unid & ")")
                    Consulta.Append("              And (NumPer_rsv  = " & NumPer_unid & "))")
                    Consulta.Append("     Else 3 End Valor")
                    Consulta.Append("     FROM " & RepositorioPropostaItens.QuerySource)
                    Consulta.Append("     INNER JOIN " & RepositorioProposta.QuerySource)
                    Consulta.Append("        On NumProp_pit = NumProp_pven")
                    Consulta.Append("     WHERE Empresa_pit = " & Empresa_unid)
                    Consulta.Append("        And Prod_pit   = " & Prod_unid)
                    Consulta.Append("        And NumPer_pit = " & NumPer_unid)
                    Consulta.Append("        And Status_pven Not In (3, 4, 5))")
                End If
                Consulta.Append(" WHERE (Empresa_unid = " & Empresa_unid & ")")
                Consulta.Append(" And (Prod_unid      = " & Prod_unid & ")")
                Consulta.Append(" And (NumPer_unid    = " & NumPer_unid & ")")
                ' These conditions make the UPDATE a no-op for units in the kept statuses. Then
                ' the second status read equals the first and no history is written.
                Consulta.Append(" And (Vendido_unid Not In (1, 4, 5))")
                If blnEmVenda Then
                    Consulta.Append(" And (Vendido_unid <> 6)")
                End If

                Dim Qtde As Integer
                RepositorioUnidadePer.ExecuteSql(Consulta.ToString, , CommandTypeEnum.adCmdText, Qtde)

                'Pegar status novo da Unidade - pra saber se precisa atualizar ou não.
                Dim StatusAtualUnidade As EnumStatusUnidade = ConsultarStatusUnidade(Empresa_unid, Prod_unid, NumPer_unid)

                ' Example: a unit at 3 whose proposal was cancelled and which has no active
                ' reservation becomes 0. Since 3 differs from 0, one history row records 0.
                If GravarHistoricoUnidade Then
                    'Se algo foi alterado... Grava o histórico disso.
                    If StatusUnidade <> StatusAtualUnidade Then
                        Dim DadosAlteracao As New HistStatusPersonInfo
                        DadosAlteracao.NumProd_hst = Prod_unid
                        DadosAlteracao.Empresa_hst = Empresa_unid
                        DadosAlteracao.NumPer_hst = NumPer_unid
                        DadosAlteracao.Login_hst = UsrLogin
                        DadosAlteracao.DtAlt_hst = DateNow
                        ' The history keeps the new status, the login and the DateNow time the
                        ' caller gave, not the previous status.
                        DadosAlteracao.UltStatus_hst = CByte(StatusAtualUnidade)
                        ' The reason text is cut to its first 50 characters by Left before it is
                        ' stored in Obs_hst. An omitted MotivoStatus reaches RetornaMotivo as -1.
                        DadosAlteracao.Obs_hst = Left(MensagemStatusUnidade.RetornaMotivo(MotivoStatus), 50)

                        GravarDadosHitoricoAlteracaoStatusPersonalizacao(DadosAlteracao)
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
    End Sub

#End Region

End Class
