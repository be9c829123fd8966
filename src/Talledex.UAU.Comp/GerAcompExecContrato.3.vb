' Builds, but does not run, a SQL query over contract execution follow-up records with their
' contract, company, work, item, measurement, planning and person data. The public function first
' describes columns and joins on a repository query object and asks it for the base SQL. It then
' appends hand-written joins, a WHERE clause and an ORDER BY to that text. Comma-separated filter
' lists pass through MontarListaSql, which turns each entry into a quoted string or an integer
' before it is placed inside an IN list.
Imports Talledex.UAU.DAL
Partial Public Class GerAcompExecContrato
    ''' <summary>
    ''' Returns SQL text ordered by contract, then record code, both descending. When
    ''' empresaEContratos is empty, empresa is always filtered and codContratos narrows it only if
    ''' non-empty. When empresaEContratos is given, it replaces both. Dates equal to one of the
    ''' sentinel values checked below, and a statusFvs of -1, add no condition.
    ''' </summary>
    Public Function GerarSqlParaConsultarAcompanhamentoDeExecucaoDeContrato(empresa As Short, codContratos As String, status As String, Optional dataInicio As Date = Nothing, Optional dataFim As Date = Nothing, Optional empresaEContratos As String = "", Optional statusFvs As Integer = -1, Optional mostrarMedido As Boolean = True, Optional servicoContrato As String = "") As String
        Dim select_base As New Text.StringBuilder
        Dim whereBase As New Text.StringBuilder

        Try
            ' The repository is used only to build the query and supply its date format. It is
            ' disposed when the Using block ends, after the SQL string has been returned.
            Using acomp = New Repositorio.AcompExecContrato
                With acomp
                    ' Output column Obra_cont holds the work code joined to its description, for
                    ' example "OB1 - Tower A". Because this expression comes from the Obras join,
                    ' the Contratos and Obras joins below must stay in the query.
                    .Query.AddResultExpression(String.Format("{0} + ' - ' + {1}", "Obra_cont", "Descr_obr"), "Obra_cont")
                    .Query.AddResultColumn("Cod_aec")
                    .Query.AddResultColumn("Contrato_aec")
                    .Query.AddResultColumn("Item_aec")
                    .Query.AddResultColumn("Serv_aec")
                    .Query.AddResultColumn("Sequencia_aec")
                    .Query.AddResultColumn("CodItem_aec")
                    .Query.AddResultColumn("Etapa_aec")
                    .Query.AddResultColumn("Obs_aec")
                    .Query.AddResultColumn("DtCriacao_aec")
                    .Query.AddResultColumn("DtInicio_aec")
                    .Query.AddResultColumn("DtFim_aec")
                    .Query.AddResultColumn("Qtde_aec")
                    .Query.AddResultColumn("Porc_aec")
                    .Query.AddResultColumn("CodMed_aec")
                    .Query.AddResultColumn("Status_aec")
                    .Query.AddResultColumn("Usuario_aec")
                    .Query.AddResultColumn("Anexos_aec")
                    .Query.AddResultColumn("Empresa_aec")
                    .Query.AddResultColumn("CodGeral_aec")
                    .Query.AddResultColumn("Descr_itens")
                    .Query.AddResultColumn("Desc_cger")
                    .Query.AddResultColumn("TipoServMat_Itens")
                    .Query.AddResultColumn("Desc_emp")
                    .Query.AddResultColumn("Cod_obr")
                    .Query.AddResultColumn("Descr_obr")
                    .Query.AddResultColumn("Unid_itens")
                    .Query.AddResultColumn("Item_itens")
                    ' Uses the measured unit price when the left-joined ItensMedicao row supplies
                    ' one, and falls back to the contract item price otherwise.
                    .Query.AddResultExpression( _
                            String.Format( _
                                "CASE WHEN {0} IS NULL THEN {1} ELSE {2} END", _
                                "PrecoUnit_Item", "Preco_itens", "PrecoUnit_Item"), "Preco_itens")

                    ' Uses the same price choice as the column above, times the quantity, rounded
                    ' to two decimals. For example, Qtde_aec 3 with PrecoUnit_Item NULL and
                    ' Preco_itens 12.5 gives 37.50.
                    .Query.AddResultExpression(String.Format("CAST(({0} * CASE WHEN {1} IS NULL THEN {2} ELSE {3} END) AS NUMERIC(18,2))", "Qtde_aec", "PrecoUnit_Item", "Preco_itens", "PrecoUnit_Item"), "ValorTotal")
                    ' The product code is prefixed to its PlanProd description, or to the text
                    ' 'Indireto' when the code is -3. Product 5 gives "5 - description" and
                    ' product -3 gives "-3 - Indireto".
                    .Query.AddResultExpression(String.Format("(CAST({0} AS VARCHAR) + ' - ' + (CASE WHEN {1} = -3 THEN 'Indireto' ELSE {2} END))", "Prod_AcPl", "Prod_AcPl", "Descricao_ppl"), "Prod_AcPl")
                    .Query.AddResultExpression(String.Format("CAST({0} AS VARCHAR)", "ContratoPl_AcPl"), "ContratoPl_AcPl")

                    'Join AcompExecContrato
                    .Joins.Add("Contratos", DAL.JoinParameter.enumJoinType.Inner)
                    ' This is an inner join, so a follow-up record appears only if its company and
                    ' contract pair exists in Contratos. Several later joins take their keys from
                    ' this join instead of from the base table.
                    .Joins("Contratos").Empresa_aec.JoinColumn = "Empresa_cont"
                    .Joins("Contratos").Contrato_aec.JoinColumn = "Cod_cont"
                    .Joins("Contratos").AddResultColumn("CodPes_cont")
                    .Joins("Contratos").AddResultColumn("Objeto_cont")
                    .Joins("Contratos").AddResultColumn("CasaDecQtde_Cont")
                    .Joins("Contratos").AddResultColumn("CasaDecPreco_Cont")

                    ' Company and work are inner-joined through the contract's columns, so a
                    ' contract whose company or work is missing drops its rows.
                    .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.Inner)
                    .Joins("Empresas").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.Empresa_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

                    .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.Inner)
                    .Joins("Obras").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.Obra_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
                    .Joins("Obras").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.Empresa_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"

                    ' Service structure and service are left-joined on company, contract and
                    ' record code. Records without them still appear, with NULL in Num_acs and
                    ' Retrabalho_acs.
                    .Joins.Add("AcServicoEstrut", DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("AcServicoEstrut").Empresa_aec.JoinColumn = "Empresa_acest"
                    .Joins("AcServicoEstrut").Contrato_aec.JoinColumn = "ContratoServ_acest"
                    .Joins("AcServicoEstrut").Cod_aec.JoinColumn = "CodAcExeCont_acest"

                    .Joins.Add("AcServico", DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("AcServico").Empresa_aec.JoinColumn = "Empresa_acs"
                    .Joins("AcServico").Contrato_aec.JoinColumn = "ContratoServ_acs"
                    .Joins("AcServico").Cod_aec.JoinColumn = "CodAcExeCont_acs"
                    .Joins("AcServico").AddResultColumn("Num_acs")
                    .Joins("AcServico").AddResultColumn("Retrabalho_acs")

                    'Join de _AcExeContPl
                    .Joins.Add("AcExeContPl", DAL.JoinParameter.enumJoinType.LeftOuter)
                    ' The planning link is left-joined on the same three keys. Its columns feed
                    ' the Item_AcPl and Prod_AcPl expressions and the UnidadePer and PlanProd
                    ' joins that follow.
                    .Joins("AcExeContPl").Empresa_aec.JoinColumn = "Empresa_AcPl"
                    .Joins("AcExeContPl").Contrato_aec.JoinColumn = "Contrato_AcPl"
                    .Joins("AcExeContPl").Cod_aec.JoinColumn = "CodAec_AcPl"

                    'Join de Unidade
                    .Query.AddResultExpression(String.Format("{0} + ' - ' + {1}", "Item_AcPl", "Descr_descitem"), "Item_AcPl")
                    ' Descr_descitem in the Item_AcPl expression just above comes from
                    ' VWDescrItensPl, which is appended to the SQL text by hand after GenerateSQL.
                    ' The expression depends on that later append.
                    .Joins("AcExeContPl").AddResultColumn("PlMes_AcPl")
                    .Joins("AcExeContPl").AddResultColumn("SequenciaPl_AcPl")

                    ' The unit is matched on the planning link's company, product and period,
                    ' which yields Identificador_unid.
                    .Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("UnidadePer").AddJoinCondition(.Joins("AcExeContPl"), UAU.Repositorio._AcExeContPl.Parameters.Empresa_AcPl, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_unid"
                    .Joins("UnidadePer").AddJoinCondition(.Joins("AcExeContPl"), UAU.Repositorio._AcExeContPl.Parameters.Prod_AcPl, DAL.WhereParameter.Operand.Equal).JoinColumn = "Prod_unid"
                    .Joins("UnidadePer").AddJoinCondition(.Joins("AcExeContPl"), UAU.Repositorio._AcExeContPl.Parameters.NumPer_AcPl, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumPer_unid"
                    .Joins("UnidadePer").AddResultColumn("Identificador_unid")

                    'Vinculo Produto com Contrato
                    .Joins.Add("PlanProd", DAL.JoinParameter.enumJoinType.LeftOuter)
                    ' The product plan is matched on the planning company, product and plan
                    ' contract together with the contract's work. It supplies Descricao_ppl for
                    ' the Prod_AcPl expression.
                    .Joins("PlanProd").AddJoinCondition(.Joins("AcExeContPl"), UAU.Repositorio._AcExeContPl.Parameters.Empresa_AcPl, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_ppl"
                    .Joins("PlanProd").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.Obra_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Obra_ppl"
                    .Joins("PlanProd").AddJoinCondition(.Joins("AcExeContPl"), UAU.Repositorio._AcExeContPl.Parameters.Prod_AcPl, DAL.WhereParameter.Operand.Equal).JoinColumn = "Prod_ppl"
                    .Joins("PlanProd").AddJoinCondition(.Joins("AcExeContPl"), UAU.Repositorio._AcExeContPl.Parameters.ContratoPl_AcPl, DAL.WhereParameter.Operand.Equal).JoinColumn = "Contrato_ppl"

                    'Join de Pessoas
                    .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftOuter)
                    ' The person is left-joined through the contract's person code, so Nome_pes is
                    ' NULL when no match exists.
                    .Joins("Pessoas").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.CodPes_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                    .Joins("Pessoas").AddResultColumn("Nome_pes")

                    ' This inner join requires a matching contract item for the record's company,
                    ' contract, service and item. Records without one are excluded.
                    .Joins.Add("ItensContrato", DAL.JoinParameter.enumJoinType.Inner)
                    .Joins("ItensContrato").Empresa_aec.JoinColumn = "Empresa_itens"
                    .Joins("ItensContrato").Contrato_aec.JoinColumn = "Contrato_itens"
                    .Joins("ItensContrato").Serv_aec.JoinColumn = "Serv_itens"
                    .Joins("ItensContrato").Item_aec.JoinColumn = "Item_itens"

                    ' Measurement items are matched through the record's CodMed_aec as well as its
                    ' service and item, so unmeasured records keep NULL measured prices.
                    .Joins.Add("ItensMedicao", DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("ItensMedicao").Empresa_aec.JoinColumn = "Empresa_Item"
                    .Joins("ItensMedicao").Contrato_aec.JoinColumn = "Contrato_Item"
                    .Joins("ItensMedicao").CodMed_aec.JoinColumn = "CodMed_Item"
                    .Joins("ItensMedicao").Serv_aec.JoinColumn = "Ins_Item"
                    .Joins("ItensMedicao").Item_aec.JoinColumn = "ItensCont_Item"

                    ' Adds the creation date of the measurement the record points to through
                    ' CodMed_aec, taking company and contract keys from both Contratos and the
                    ' base record.
                    .Joins.Add("Medicoes", DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("Medicoes").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.Empresa_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_med"
                    .Joins("Medicoes").AddJoinCondition(.Joins("Contratos"), UAU.Repositorio._Contratos.Parameters.Cod_cont, DAL.WhereParameter.Operand.Equal).JoinColumn = "Contrato_med"
                    .Joins("Medicoes").Empresa_aec.JoinColumn = "Empresa_med"
                    .Joins("Medicoes").Contrato_aec.JoinColumn = "Contrato_med"
                    .Joins("Medicoes").CodMed_aec.JoinColumn = "Cod_med"
                    .Joins("Medicoes").AddResultColumn("DtCriacao_med")

                    ' The composition is matched by service code alone, and a missing composition
                    ' yields 0 rather than NULL.
                    .Joins.Add("Composicoes", DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("Composicoes").Serv_aec.JoinColumn = "Cod_comp"
                    .Query.AddResultExpression( _
                                               " Coalesce(COMPOSICOES.NumCsf_comp, 0) AS NumCsf_comp ")

                    ' The WHERE text is collected in a separate builder. It is appended only after
                    ' the hand-written joins below, because SQL requires every join to come before
                    ' WHERE.
                    select_base.Append(.Query.GenerateSQL("AND")) 'Monta a primeira parte do sql trazendo os resultados e vínculos

                    'Traz descrições de itens de planejamento
                    With select_base
                        ' Planning item descriptions are matched on the planning company, product,
                        ' plan contract and item together with the work code.
                        .Append(" LEFT JOIN VWDescrItensPl ")
                        .AppendFormat("ON {0} = {1} ", "Empresa_AcPl", " Empresa_descitem ")
                        .AppendFormat("AND {0} = {1} ", "Cod_obr", " Obra_descitem ")
                        .AppendFormat("AND {0} = {1} ", "Item_AcPl", " Item_descitem ")
                        .AppendFormat("AND {0} = {1} ", "Prod_AcPl", " Produto_descitem ")
                        .AppendFormat("AND {0} = {1} ", "ContratoPl_AcPl", " Contrato_descitem ")
                    End With

                    'Traz descrição do emprendimento da estrutura
                    select_base.Append(" LEFT JOIN ItensDeEstrutura on CodItem_aec = Codigo_cger ")

                    ' The FVS subquery is joined only when statusFvs is not -1. The Select Case
                    ' below references Aprovado_ContServ and Origem_ContServ, which exist only
                    ' through this join. A value other than -1 and 0 to 4 adds the join but no
                    ' condition.
                    If statusFvs <> -1 Then 'statusFvs = -1 = Mostrar Todos
                        select_base.Append(" LEFT JOIN ( ")
                        select_base.Append(" SELECT Origem_contServ, COALESCE(Aprovado_contServ,-1) AS Aprovado_contServ ")
                        select_base.Append(" FROM RegistroControleServico ")
                        select_base.Append(" GROUP BY Origem_contServ, Aprovado_contServ ")
                        select_base.Append(" ) AS FVS ")
                        ' The record is matched by a composed origin key. For example, Cod_aec 4,
                        ' contract 25, service 'S01', work 'OB1' and company 1 give
                        ' 'ACOMPEXECCONTRATO 4-25-S01-OB1-1'. A NULL approval is reported as -1.
                        select_base.Append(" ON Origem_contServ = 'ACOMPEXECCONTRATO ' + CAST(Cod_aec AS VARCHAR) + '-' + CAST(Contrato_aec AS VARCHAR) + '-' + Serv_aec + '-' + Obra_cont + '-' + CAST(Empresa_aec AS VARCHAR) ")
                    End If

                    'Calcula Where
                    If String.IsNullOrEmpty(empresaEContratos) Then
                        ' The company is a Short, so it is formatted as a number directly. The
                        ' contract list goes through MontarListaSql and must hold integers or
                        ' quoted strings.
                        whereBase.AppendFormat(" WHERE {0} = {1} ", "Empresa_aec", empresa)

                        If Not String.IsNullOrEmpty(codContratos) Then
                            whereBase.AppendFormat(" AND {0} IN({1}) ", "Contrato_aec", MontarListaSql(codContratos))
                        End If
                    Else
                        ' Matches a "company|contract" text key, so entries must be quoted strings
                        ' such as "'1|25','2|7'". An unquoted 1|25 is not an integer, so
                        ' MontarListaSql would throw.
                        whereBase.AppendFormat(" WHERE {0} IN({1}) ", "(cast(Empresa_aec AS varchar) + '|' + cast(Contrato_aec AS varchar))", MontarListaSql(empresaEContratos))
                    End If

                    If Not String.IsNullOrEmpty(status) Then
                        whereBase.AppendFormat(" AND {0} IN({1}) ", "Status_aec", MontarListaSql(status))
                    End If

                    ' Excludes records whose status is 2. This applies even when the status list
                    ' above already includes 2.
                    If Not mostrarMedido Then
                        whereBase.AppendFormat(" AND status_aec <> 2 ")
                    End If

                    ' Date.MinValue, the time-only literal (which is also year 1 at midnight),
                    ' year 1 at 02:00 and 12/30/1899 are all treated as "no start date". The value
                    ' is formatted with the repository's StringFormat.
                    If dataInicio <> DateTime.MinValue AndAlso dataInicio <> CDate("#12:00:00 AM#") AndAlso dataInicio <> CDate("#1/1/0001 02:00:00 AM#") AndAlso dataInicio <> #12/30/1899# Then
                        whereBase.AppendFormat(" AND {0} >= '{1}' ", "DtInicio_aec", dataInicio.ToString(.StringFormat))
                    End If

                    ' Uses the same sentinel dates as the start filter, and bounds the record's
                    ' end date instead of its start date.
                    If dataFim <> DateTime.MinValue AndAlso dataFim <> CDate("#12:00:00 AM#") AndAlso dataFim <> CDate("#1/1/0001 02:00:00 AM#") AndAlso dataFim <> #12/30/1899# Then
                        whereBase.AppendFormat(" AND {0} <= '{1}' ", "DtFim_aec", dataFim.ToString(.StringFormat))
                    End If

                    If Not String.IsNullOrEmpty(servicoContrato) Then
                        ' Single quotes are doubled so the service code stays inside the string
                        ' literal. For example, O'B becomes 'O''B'.
                        whereBase.AppendFormat(" AND AcompExecContrato.Serv_aec = '{0}' ", servicoContrato.Replace("'", "''"))
                    End If

                    'calcula o where do select (esta função monta somente o where)
                    Select Case statusFvs
                        ' Case 0 means no FVS row matched, so both joined columns are NULL. The
                        ' other cases require a match with a specific approval value.
                        Case 0
                            'Caso nulo (não adicionado FVS)
                            whereBase.AppendFormat(" AND {0} IS NULL ", "Aprovado_ContServ")
                            whereBase.AppendFormat(" AND {0} IS NULL ", "Origem_ContServ")
                        ' Case 1 matches an FVS row whose approval was NULL, which the subquery
                        ' coalesced to -1.
                        Case 1
                            'Caso sem aprovação (nem aprovado ou reprovado)
                            whereBase.AppendFormat(" AND {0} = {1} ", "Aprovado_ContServ", -1)
                            whereBase.AppendFormat(" AND {0} IS NOT NULL ", "Origem_ContServ")
                        Case 2
                            'Caso Aprovado
                            whereBase.AppendFormat(" AND {0} = {1} ", "Aprovado_ContServ", 1)
                            whereBase.AppendFormat(" AND {0} IS NOT NULL ", "Origem_ContServ")
                        Case 3
                            'Caso Solicitação de Retrabalho (Reprovado)
                            whereBase.AppendFormat(" AND {0} = {1} ", "Aprovado_ContServ", 0)
                            whereBase.AppendFormat(" AND {0} IS NOT NULL ", "Origem_ContServ")
                        Case 4
                            'Caso Renegociado
                            whereBase.AppendFormat(" AND {0} = {1} ", "Aprovado_ContServ", 2)
                            whereBase.AppendFormat(" AND {0} IS NOT NULL ", "Origem_ContServ")
                    End Select

                    ' Appending the WHERE here places it after the manual joins and before the
                    ' ORDER BY.
                    select_base.Append(whereBase.ToString)
                    ' Dir.DESC.ToString yields the enum name DESC, so the text becomes "ORDER BY
                    ' Contrato_aec DESC, Cod_aec DESC".
                    select_base.AppendFormat(" ORDER BY {0} {1}, {2} {1}", "Contrato_aec", DAL.WhereParameter.Dir.DESC.ToString, "Cod_aec")

                    Return select_base.ToString
                End With
            End Using

        Catch ex As Exception
            ' The exception is rethrown with its original stack, so callers see the failure
            ' unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into SQL IN contents. For example, " 07, 'A''B' ,'x'y'" becomes
    ''' "7, 'A''B', 'x''y'". Callers pass only non-empty strings, because an empty entry fails
    ''' integer parsing and throws.
    ''' </summary>
    Private Shared Function MontarListaSql(valores As String) As String
        Dim itens As New Collections.Generic.List(Of String)
        For Each parte As String In valores.Split(","c)
            Dim item As String = parte.Trim()
            ' The outer quotes are stripped. Doubled quotes are then collapsed and every quote is
            ' doubled again, so both 'A''B' and 'A'B' come out as 'A''B'.
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                itens.Add("'" & item.Substring(1, item.Length - 2).Replace("''", "'").Replace("'", "''") & "'")
            Else
                Dim numero As Long
                ' Any unquoted entry must be an invariant-culture integer with an optional sign.
                ' Otherwise the whole list is rejected with an ArgumentException that quotes the
                ' input.
                If Not Long.TryParse(item, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, numero) Then
                    Throw New ArgumentException("Lista de valores inválida: " & valores)
                End If
                itens.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        ' Entries are rejoined with ", " in their original order, and duplicates are kept.
        Return String.Join(", ", itens)
    End Function
End Class
