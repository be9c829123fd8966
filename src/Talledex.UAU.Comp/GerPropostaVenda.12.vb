' Reads and writes sale-proposal item rows through the PropostaItens repository. Two methods pass
' an info object straight to Insert or Alter. Four query methods each build a fresh repository,
' attach joins, result columns and filters, then call Query.Load and return the loaded repository.
' The builders share no state between calls, because each creates its own repository instances, so
' joins and where parameters set in one call cannot leak into another. Order inside each builder
' matters: a join is looked up by name, so it must be added before another join's condition
' borrows its columns. Every method rethrows any exception unchanged, leaving error handling to
' the caller.
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda



#Region "PropostaItens"

    ''' <summary>
    ''' Creates a new repository on each call and hands Info directly to its Insert. No validation
    ''' or defaulting happens here, so whatever Info carries is exactly what the repository
    ''' receives.
    ''' </summary>
    Public Sub InserirPropostaItens(ByVal Info As PropostaItensInfo)
        Try

            Dim GerPropostaItens = New Talledex.UAU.Repositorio.PropostaItens

            GerPropostaItens.Insert(Info)


        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact. The Try
            ' block adds no handling of its own, and the same pattern repeats in every method
            ' below.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors InserirPropostaItens but hands Info to the repository's Alter instead of Insert.
    ''' Nothing is read back or returned to the caller.
    ''' </summary>
    Public Sub AlterarPropostaItens(ByVal Info As PropostaItensInfo)
        Try

            Dim GerPropostaItens = New Talledex.UAU.Repositorio.PropostaItens

            GerPropostaItens.Alter(Info)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads proposal items, with unit, product, plan and status data, for every company/work pair
    ''' listed in strEmpObra. That list is the only filter, because the method adds no Where
    ''' condition. Passing Nothing fails at Trim with a NullReferenceException, which the Catch
    ''' rethrows.
    ''' </summary>
    Public Function ConsultarPropostaItensEmpObras(ByVal strEmpObra As String) As PropostaItens
        Try
            Dim GerPropostaItens = New Talledex.UAU.Repositorio.PropostaItens
            Dim sql As String
            Dim joinsql As String
            ' The inner join matches on company, product and NumPer together. An item with no
            ' matching UnidadePer row on all three is dropped from the result.
            GerPropostaItens.Joins.Add("UnidadePer", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("UnidadePer").Empresa_pit.JoinColumn = UnidadePerColumn.Empresa_unid.ToString
            GerPropostaItens.Joins("UnidadePer").Prod_pit.JoinColumn = UnidadePerColumn.Prod_unid.ToString
            GerPropostaItens.Joins("UnidadePer").NumPer_pit.JoinColumn = UnidadePerColumn.NumPer_unid.ToString
            GerPropostaItens.Query.Joins("UnidadePer").AddResultColumnFromJoinedTable(UnidadePerColumn.Identificador_unid.ToString)
            GerPropostaItens.Query.Joins("UnidadePer").AddResultColumnFromJoinedTable(UnidadePerColumn.Vendido_unid.ToString)
            GerPropostaItens.Query.Joins("UnidadePer").AddResultColumnFromJoinedTable(UnidadePerColumn.Codigo_Unid.ToString)
            GerPropostaItens.Query.Joins("UnidadePer").AddResultColumnFromJoinedTable(UnidadePerColumn.PorcentPr_Unid.ToString)
            GerPropostaItens.Query.Joins("UnidadePer").AddResultColumnFromJoinedTable(UnidadePerColumn.FracaoIdeal_unid.ToString)
            GerPropostaItens.Query.Joins("UnidadePer").AddResultColumnFromJoinedTable(UnidadePerColumn.Qtde_unid.ToString)

            ' Turns the numeric unit status into a label. Status 1 is split again by contract
            ' type: TipoContrato_udt 1 or 2 gives 'Locada', and any other value, including NULL
            ' from the left join below, gives 'Vendida'. A status outside 0 to 10 has no WHEN
            ' branch and no ELSE, so Descr_status comes back NULL. The expression names the
            ' UnidadeDetalhe alias, so that join must stay in the query.
            sql = "CASE WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível' " & _
            "             WHEN UnidadePer.Vendido_unid = 1 THEN " & _
            " CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1,2) THEN " & _
            " 'Locada' ELSE " & _
            " 'Vendida' END " & _
            "              WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado' " & _
            "              WHEN UnidadePer.Vendido_unid = 3 THEN 'Proposta' " & _
            "              WHEN UnidadePer.Vendido_unid = 4 THEN 'Quitado' " & _
            "              WHEN UnidadePer.Vendido_unid = 5 THEN 'Escriturado' " & _
            "              WHEN UnidadePer.Vendido_unid = 6 THEN 'Em venda' " & _
            "              WHEN UnidadePer.Vendido_unid = 7 THEN 'Suspenso' " & _
            "              WHEN UnidadePer.Vendido_unid = 8 THEN 'Fora de venda' " & _
            "              WHEN UnidadePer.Vendido_unid = 9 THEN 'Em acerto' " & _
            "              WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação' " & _
            "              END  AS Descr_status "
            GerPropostaItens.Query.AddResultExpression(sql)

            ' This is a left join, so items without a PrdSrv row are kept and carry a NULL
            ' Descricao_psc. The NumProp_pit overload below uses an inner join here instead.
            GerPropostaItens.Joins.Add("PrdSrv", JoinParameter.enumJoinType.Left)
            GerPropostaItens.Joins("PrdSrv").Prod_pit.JoinColumn = PrdSrvColumn.NumProd_psc.ToString
            GerPropostaItens.Query.Joins("PrdSrv").AddResultColumnFromJoinedTable(PrdSrvColumn.Descricao_psc.ToString)

            ' PropostaVenda must be added before PlanProd and EmpObras, because both of those
            ' joins look it up by name to borrow its Obra_pven column.
            GerPropostaItens.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("PropostaVenda").NumProp_pit.JoinColumn = PropostaVendaColumn.NumProp_pven.ToString


            GerPropostaItens.Joins.Add("PlanProd", JoinParameter.enumJoinType.Left)
            GerPropostaItens.Joins("PlanProd").Empresa_pit.JoinColumn = PlanProdColumn.Empresa_ppl.ToString
            ' The work number is not a column of the item row. It is taken from the joined
            ' PropostaVenda, so PlanProd is matched on the item's company, product and contract
            ' plus the proposal's work.
            GerPropostaItens.Joins("PlanProd").AddJoinCondition(GerPropostaItens.Joins("PropostaVenda"), PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = PlanProdColumn.Obra_ppl.ToString
            GerPropostaItens.Joins("PlanProd").Prod_pit.JoinColumn = PlanProdColumn.Prod_ppl.ToString
            GerPropostaItens.Joins("PlanProd").Contrato_pit.JoinColumn = PlanProdColumn.Contrato_ppl.ToString
            GerPropostaItens.Query.Joins("PlanProd").AddResultColumnFromJoinedTable(PlanProdColumn.Controle_ppl.ToString)
            GerPropostaItens.Query.Joins("PlanProd").AddResultColumnFromJoinedTable(PlanProdColumn.PorcentComissao_ppl.ToString)
           
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Empresa_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.NumProp_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Prod_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.NumPer_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.PrecoProd_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Qtde_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Contrato_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Item_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.ValComissaoDir_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.PorcentComissao_pit.ToString())
            ' The two computed columns are derived from the item itself. Worked example: with
            ' Qtde_pit 2, PrecoProd_pit 150000 and PorcentComissao_pit 3, ValTotalItem is 300000
            ' and ValComissaoItem is 300000 * 0.03 = 9000.
            GerPropostaItens.Query.AddResultColumn("(Qtde_pit * PrecoProd_pit)", "ValTotalItem")
            GerPropostaItens.Query.AddResultColumn("(Qtde_pit * PrecoProd_pit) * (PorcentComissao_pit / 100)", "ValComissaoItem")

            ' This left join exists mainly to supply TipoContrato_udt to the status CASE. Each
            ' condition copies a key from UnidadePer rather than from the item, so UnidadePer must
            ' already be joined.
            GerPropostaItens.Joins.Add("UnidadeDetalhe", JoinParameter.enumJoinType.Left)
            GerPropostaItens.Joins("UnidadeDetalhe").AddJoinCondition(GerPropostaItens.Joins("UnidadePer"), UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheColumn.Empresa_udt.ToString
            GerPropostaItens.Joins("UnidadeDetalhe").AddJoinCondition(GerPropostaItens.Joins("UnidadePer"), UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheColumn.Prod_udt.ToString
            GerPropostaItens.Joins("UnidadeDetalhe").AddJoinCondition(GerPropostaItens.Joins("UnidadePer"), UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheColumn.NumPer_udt.ToString
            ' Builds a derived table from fn_ListEmpObr, passing the trimmed list and ',' as the
            ' separator. Every single quote is doubled before the text is spliced into the
            ' literal. For example, an input of A'B becomes 'A''B' in the SQL.
            joinsql = "SELECT * FROM fn_ListEmpObr('" & strEmpObra.Trim.Replace("'", "''") & "',',')"

            ' The derived table is aliased EmpObras, and the later lookups use that alias.
            GerPropostaItens.Joins.Add(joinsql, "EmpObras", JoinParameter.enumJoinType.Inner, True)

            ' The inner join keeps only items whose company equals the function's Empresa column
            ' and whose proposal work equals its Obra column. An empty list therefore yields no
            ' rows.
            GerPropostaItens.Joins("EmpObras").Empresa_pit.JoinColumn = "Empresa"
            GerPropostaItens.Joins("EmpObras").AddJoinCondition(GerPropostaItens.Joins("PropostaVenda"), PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = "Obra"

            ' Load runs the assembled query, and the same repository object holding the rows is
            ' returned.
            GerPropostaItens.Query.Load()
            Return GerPropostaItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every item of a single proposal, ordered by Item_pit. This projection is wider than
    ''' ConsultarPropostaItensEmpObras: it adds the Dimob flag, unit detail measurements and the
    ''' location-factor description.
    ''' </summary>
    Public Function ConsultarPropostaItens(ByVal NumProp_pit As Integer) As PropostaItens
        Try
            Dim GerPropostaItens = New Talledex.UAU.Repositorio.PropostaItens
            Dim sql As String
            GerPropostaItens.Joins.Add("UnidadePer", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("UnidadePer").Empresa_pit.JoinColumn = UnidadePerColumn.Empresa_unid.ToString
            GerPropostaItens.Joins("UnidadePer").Prod_pit.JoinColumn = UnidadePerColumn.Prod_unid.ToString
            GerPropostaItens.Joins("UnidadePer").NumPer_pit.JoinColumn = UnidadePerColumn.NumPer_unid.ToString
            GerPropostaItens.Joins("UnidadePer").AddResultColumn(UnidadePerColumn.Identificador_unid.ToString)
            GerPropostaItens.Joins("UnidadePer").AddResultColumn(UnidadePerColumn.Vendido_unid.ToString)
            GerPropostaItens.Joins("UnidadePer").AddResultColumn(UnidadePerColumn.Codigo_Unid.ToString)
            GerPropostaItens.Joins("UnidadePer").AddResultColumn(UnidadePerColumn.PorcentPr_Unid.ToString)
            GerPropostaItens.Joins("UnidadePer").AddResultColumn(UnidadePerColumn.FracaoIdeal_unid.ToString)
            GerPropostaItens.Joins("UnidadePer").AddResultColumn(UnidadePerColumn.Qtde_unid.ToString)

            sql = "CASE WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível' " & _
            "             WHEN UnidadePer.Vendido_unid = 1 THEN " & _
            " CASE WHEN UnidadeDetalhe.TipoContrato_udt IN(1,2) THEN " & _
            " 'Locada' ELSE " & _
            " 'Vendida' END " & _
            "              WHEN UnidadePer.Vendido_unid = 2 THEN 'Reservado' " & _
            "              WHEN UnidadePer.Vendido_unid = 3 THEN 'Proposta' " & _
            "              WHEN UnidadePer.Vendido_unid = 4 THEN 'Quitado' " & _
            "              WHEN UnidadePer.Vendido_unid = 5 THEN 'Escriturado' " & _
            "              WHEN UnidadePer.Vendido_unid = 6 THEN 'Em venda' " & _
            "              WHEN UnidadePer.Vendido_unid = 7 THEN 'Suspenso' " & _
            "              WHEN UnidadePer.Vendido_unid = 8 THEN 'Fora de venda' " & _
            "              WHEN UnidadePer.Vendido_unid = 9 THEN 'Em acerto' " & _
            "              WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação' " & _
            "              END  AS Descr_status "
            GerPropostaItens.Query.AddResultExpression(sql)

            ' Here PrdSrv is an inner join, so an item whose product has no PrdSrv row is left out
            ' of the proposal's list.
            GerPropostaItens.Joins.Add("PrdSrv", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("PrdSrv").Prod_pit.JoinColumn = PrdSrvColumn.NumProd_psc.ToString
            GerPropostaItens.Joins("PrdSrv").AddResultColumn(PrdSrvColumn.Descricao_psc.ToString)

            GerPropostaItens.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("PropostaVenda").NumProp_pit.JoinColumn = PropostaVendaColumn.NumProp_pven.ToString


            GerPropostaItens.Joins.Add("PlanProd", JoinParameter.enumJoinType.Left)
            GerPropostaItens.Joins("PlanProd").Empresa_pit.JoinColumn = PlanProdColumn.Empresa_ppl.ToString
            GerPropostaItens.Joins("PlanProd").AddJoinCondition(GerPropostaItens.Joins("PropostaVenda"), PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = PlanProdColumn.Obra_ppl.ToString
            GerPropostaItens.Joins("PlanProd").Prod_pit.JoinColumn = PlanProdColumn.Prod_ppl.ToString
            GerPropostaItens.Joins("PlanProd").Contrato_pit.JoinColumn = PlanProdColumn.Contrato_ppl.ToString
            GerPropostaItens.Joins("PlanProd").AddResultColumn(PlanProdColumn.Controle_ppl.ToString)
            GerPropostaItens.Joins("PlanProd").AddResultColumn(PlanProdColumn.PorcentComissao_ppl.ToString)

            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Empresa_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.NumProp_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Prod_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.NumPer_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.PrecoProd_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Qtde_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Contrato_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.Item_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.ValComissaoDir_pit.ToString())
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.PorcentComissao_pit.ToString())
            ' UnicoItemDimob_pit is selected only by this overload, so callers that need it must
            ' use this method.
            GerPropostaItens.Query.AddResultColumn(PropostaItensColumn.UnicoItemDimob_pit.ToString())
            GerPropostaItens.Query.AddResultColumn("(Qtde_pit * PrecoProd_pit)", "ValTotalItem")
            GerPropostaItens.Query.AddResultColumn("(Qtde_pit * PrecoProd_pit) * (PorcentComissao_pit / 100)", "ValComissaoItem")

            GerPropostaItens.Joins.Add("UnidadeDetalhe", JoinParameter.enumJoinType.Left)
            GerPropostaItens.Joins("UnidadeDetalhe").AddJoinCondition(GerPropostaItens.Joins("UnidadePer"), UnidadePer.Parameters.Empresa_unid, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheColumn.Empresa_udt.ToString
            GerPropostaItens.Joins("UnidadeDetalhe").AddJoinCondition(GerPropostaItens.Joins("UnidadePer"), UnidadePer.Parameters.Prod_unid, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheColumn.Prod_udt.ToString
            GerPropostaItens.Joins("UnidadeDetalhe").AddJoinCondition(GerPropostaItens.Joins("UnidadePer"), UnidadePer.Parameters.NumPer_unid, WhereParameter.Operand.Equal).JoinColumn = UnidadeDetalheColumn.NumPer_udt.ToString

            ' These columns come from a left join. When a unit has no UnidadeDetalhe row, they
            ' come back NULL rather than removing the item.
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.TipoUnidShop_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.NumLojaShop_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.FrenteShop_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.LarguraShop_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.ProfundShop_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.AreaUtilConstruida_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.NumFatorLocal_udt.ToString())
            GerPropostaItens.Query.Joins("UnidadeDetalhe").AddResultColumnFromJoinedTable(UnidadeDetalheColumn.ValorM2_udt.ToString())

            ' FatorLocalizacaoCrd is matched through the UnidadeDetalhe columns, so it must be
            ' added after that join. Because both joins are left joins, a missing detail or factor
            ' row only leaves Desc_flc NULL.
            GerPropostaItens.Joins.Add("FatorLocalizacaoCrd", JoinParameter.enumJoinType.Left)
            GerPropostaItens.Joins("FatorLocalizacaoCrd").AddJoinCondition(GerPropostaItens.Joins("UnidadeDetalhe"), UnidadeDetalhe.Parameters.NumFatorLocal_udt, WhereParameter.Operand.Equal).JoinColumn = FatorLocalizacaoCrdColumn.Num_flc.ToString
            GerPropostaItens.Joins("FatorLocalizacaoCrd").AddJoinCondition(GerPropostaItens.Joins("UnidadeDetalhe"), UnidadeDetalhe.Parameters.Empresa_udt, WhereParameter.Operand.Equal).JoinColumn = FatorLocalizacaoCrdColumn.Empresa_flc.ToString
            GerPropostaItens.Query.Joins("FatorLocalizacaoCrd").AddResultColumnFromJoinedTable(FatorLocalizacaoCrdColumn.Desc_flc.ToString)

            ' The proposal number is the only filter. Sorting on Item_pit ascending returns the
            ' items in their item order within the proposal.
            GerPropostaItens.Where.NumProp_pit.Operator = WhereParameter.Operand.Equal
            GerPropostaItens.Where.NumProp_pit.Value = NumProp_pit
            GerPropostaItens.Query.AddOrderBy(PropostaItensColumn.Item_pit, WhereParameter.Dir.ASC)
            GerPropostaItens.Query.Load()
            Return GerPropostaItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns distinct items for a product in proposals of one company and status. When
    ''' NumProp_pit is nonzero, that proposal is excluded, which lets a caller see whether other
    ''' proposals in the given status already hold the product.
    ''' </summary>
    Public Function ConsultarPropostaItens(ByVal Empresa_pven As Int16,
                                            ByVal Status_pven As EnumStatusProposta,
                                            ByVal Prod_pit As Integer,
                                            ByVal NumProp_pit As Integer) As PropostaItens
        Try

            ' This PropostaVenda repository is never loaded. It serves only as a source of typed
            ' where parameters for the joined proposal table, which are then attached to the item
            ' query.
            Dim PropostaVenda = New Talledex.UAU.Repositorio.PropostaVenda
            Dim GerPropostaItens = New Talledex.UAU.Repositorio.PropostaItens

            ' Distinct is set because the join to PropostaVenda can repeat item rows for the same
            ' selection.
            GerPropostaItens.Query.Distinct = True

            'JOIN
            GerPropostaItens.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("PropostaVenda").NumProp_pit.JoinColumn = PropostaVendaColumn.NumProp_pven.ToString

            'Where Empresa
            PropostaVenda.Where.Empresa_pven.Operator = WhereParameter.Operand.Equal
            PropostaVenda.Where.Empresa_pven.Value = Empresa_pven
            ' The parameter belongs to the PropostaVenda repository, so it is added explicitly to
            ' the item query. Setting it on PropostaVenda alone would not affect this Load.
            GerPropostaItens.Query.AddWhereParemeter(PropostaVenda.Where.Empresa_pven)

            'Where Status
            PropostaVenda.Where.Status_pven.Operator = WhereParameter.Operand.Equal
            PropostaVenda.Where.Status_pven.Value = Status_pven
            GerPropostaItens.Query.AddWhereParemeter(PropostaVenda.Where.Status_pven)

            GerPropostaItens.Where.Prod_pit.Operator = WhereParameter.Operand.Equal
            GerPropostaItens.Where.Prod_pit.Value = Prod_pit


            ' Zero means no exclusion. For example, NumProp_pit 0 returns items from all matching
            ' proposals, while 57 returns those of every proposal except 57.
            If Not NumProp_pit.Equals(0) Then
                GerPropostaItens.Where.NumProp_pit.Operator = WhereParameter.Operand.NotEqual
                GerPropostaItens.Where.NumProp_pit.Value = NumProp_pit
            End If

            GerPropostaItens.Query.Load()
            Return GerPropostaItens

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filters as the four-argument overload, plus NumPer_pit, so the lookup targets one unit
    ''' of the product rather than the product as a whole. Distinct is not set here.
    ''' </summary>
    Public Function ConsultarPropostaItens(ByVal Empresa_pven As Int16,
                                            ByVal Status_pven As EnumStatusProposta,
                                            ByVal Prod_pit As Integer,
                                            ByVal NumPer_pit As Integer,
                                            ByVal NumProp_pit As Integer) As PropostaItens
        Try

            Dim PropostaVenda = New Talledex.UAU.Repositorio.PropostaVenda
            Dim GerPropostaItens = New Talledex.UAU.Repositorio.PropostaItens


            'JOIN
            GerPropostaItens.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.Inner)
            GerPropostaItens.Joins("PropostaVenda").NumProp_pit.JoinColumn = PropostaVendaColumn.NumProp_pven.ToString

            'Where Empresa
            PropostaVenda.Where.Empresa_pven.Value = Empresa_pven
            ' Unlike the four-argument overload, no Operator is assigned here or below. Each
            ' condition uses whatever operator the where parameter already carries.
            GerPropostaItens.Query.AddWhereParemeter(PropostaVenda.Where.Empresa_pven)

            'Where Status
            PropostaVenda.Where.Status_pven.Value = Status_pven
            GerPropostaItens.Query.AddWhereParemeter(PropostaVenda.Where.Status_pven)

            GerPropostaItens.Where.Prod_pit.Value = Prod_pit
            ' Filtering on NumPer_pit together with Prod_pit narrows the query to item rows for
            ' that particular unit.
            GerPropostaItens.Where.NumPer_pit.Value = NumPer_pit

            ' As in the previous overload, a zero NumProp_pit adds no condition on the proposal
            ' number, and any other value sets the parameter's Value.
            If Not NumProp_pit.Equals(0) Then
                GerPropostaItens.Where.NumProp_pit.Value = NumProp_pit
            End If

            ' Load runs the query, and the repository is returned with the matching rows.
            GerPropostaItens.Query.Load()
            Return GerPropostaItens

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
