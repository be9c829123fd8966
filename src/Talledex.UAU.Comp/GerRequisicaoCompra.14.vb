' Reads purchase requisition data for one company and site: zero-priced quote items, transport
' records, item links, summed values, requisitions by corporate agreement, items and services tied
' to agreement items, whether approvals exist, and a type description. Some methods fill the typed
' Where, Joins and AddWhereParemeter of a DAL entity and call Query.Load. Others build SQL text
' with values written into it, doubling single quotes in string arguments, and load it through
' loadDefaultView. Each method creates its own entity object, so no state is shared between calls
' and no call order is needed. Exceptions are rethrown to the caller.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerRequisicaoCompra
    ''' <summary>
    ''' Returns temp quote items whose Cotacao_temp, Excluido_temp and PrecoOrc_temp are 0, for
    ''' requisitions whose Estagio_ReqComp is not 1. An empty codObra leaves out the site filter,
    ''' and numPedReq = -1 leaves out the order filter. So (5, "", -1) covers every site and order
    ''' of company 5. Num_ReqComp comes from the joined requisition table.
    ''' </summary>
    Public Function ConsultarItensRequisicaoPrecoZerado(ByVal codEmpresa As Integer, Optional ByVal codObra As String = "",
                                                        Optional ByVal numPedReq As Integer = -1) As ItensCot_temp
        Dim itens As New ItensCot_temp
        Try
            With itens
                .Query.AddResultColumn("NumPedido_temp")
                .Query.AddResultColumn("Empresa_temp")
                .Query.AddResultColumn("Insumo_temp")
                .Query.AddResultColumn("Obra_temp")
                .Query.AddResultColumn("Num_ReqComp")

                ' The inner join pairs each item with its requisition on company, site and order
                ' number, so items with no requisition are dropped.
                .Joins.Add("RequisicaoCompra", DAL.JoinParameter.enumJoinType.JoinInner)
                .Joins("RequisicaoCompra").Empresa_temp.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_temp.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").NumPedido_temp.JoinColumn = "NumPed_ReqComp"

                .Where.Cotacao_temp.Value = 0
                .Where.Excluido_temp.Value = 0
                .Where.Empresa_temp.Value = codEmpresa
                .Where.PrecoOrc_temp.Value = 0

                If codObra <> "" Then
                    .Where.Obra_temp.Value = codObra
                End If

                ' Estagio_ReqComp belongs to the joined RequisicaoCompra rather than to
                ' ItensCot_temp, so it is added by name with an explicit TinyInt type.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And, "Estagio_ReqComp", SqlDbType.TinyInt, DAL.WhereParameter.Operand.NotEqual, 1)

                If numPedReq <> -1 Then
                    ' NumPed_ReqComp equals NumPedido_temp through the join, so this limits the
                    ' result to the items of one order.
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And, "NumPed_ReqComp", SqlDbType.Int, DAL.WhereParameter.Operand.Equal, numPedReq)
                End If

                .Query.Load()
            End With

            Return itens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the TranspSi rows that match company, supplier, quotation number and payment condition
    ''' all at once. No match returns an empty entity, not an error.
    ''' </summary>
    Public Function ConsultaSITransporte(Empresa As Integer, NumCotacao As Integer, CodFornecedor As Integer, CondPagamento As Integer) As TranspSi
        Dim transporte As New TranspSi
        Try
            With transporte
                .Where.Empresa_TransSi.Value = Empresa
                .Where.CodForn_TransSi.Value = CodFornecedor
                .Where.Numcot_TransSi.Value = NumCotacao
                .Where.CondPag_TransSi.Value = CondPagamento
                .Query.Load()
            End With

            Return transporte
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the ItemPedSI rows for one item line of a site. They must match a temp quote item on
    ''' all five keys and belong to the requisition whose Num_ReqComp equals numRequisicao. The
    ''' requisition number is matched through the join, not through the internal order number.
    ''' </summary>
    Public Function ConsultarSIsItemRequisicaoCompra(empresa As Integer, obra As String,
                                                    insumo As String, itemPed_pedsi As Integer, numRequisicao As Integer) As ItemPedSI
        Dim itens As New ItemPedSI

        Try
            With itens
                ' Only ItemPedSI columns are selected, so the loaded rows fit the entity. The two
                ' joins only restrict which rows are returned.
                .Query.AddResultExpression("ItemPedSI.* ")
                .Joins.Add("ItensCot_temp", DAL.JoinParameter.enumJoinType.JoinInner)
                .Joins("ItensCot_temp").Empresa_pedsi.JoinColumn = "Empresa_temp"
                .Joins("ItensCot_temp").Obra_pedsi.JoinColumn = "Obra_temp"
                .Joins("ItensCot_temp").NumPedido_pedsi.JoinColumn = "NumPedido_temp"
                .Joins("ItensCot_temp").Insumo_pedsi.JoinColumn = "Insumo_temp"
                .Joins("ItensCot_temp").ItemPed_pedsi.JoinColumn = "ItemPed_Temp"

                .Joins.Add("RequisicaoCompra", DAL.JoinParameter.enumJoinType.JoinInner)
                .Joins("RequisicaoCompra").Empresa_pedsi.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_pedsi.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").NumPedido_pedsi.JoinColumn = "NumPed_ReqComp"

                .Where.Empresa_pedsi.Value = empresa
                .Where.Obra_pedsi.Value = obra
                .Where.Insumo_pedsi.Value = insumo
                .Where.ItemPed_pedsi.Value = itemPed_pedsi


                ' Num_ReqComp is on the joined requisition table, so it is added as a named Int
                ' parameter.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.And,
                                         "Num_ReqComp",
                                         SqlDbType.Int,
                                         DAL.WhereParameter.Operand.Equal,
                                         numRequisicao)


                .Query.Load()
            End With

            Return itens

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums quantity times budget price for each InsVinc_pedsi and PlMes_pedsi pair of one order.
    ''' The price comes from either the material or the service temp table through a UNION ALL.
    ''' CROSS APPLY drops ItemPedSI rows that have no price in either table, and a row priced in
    ''' both tables is counted twice. Example: rows of 2 × 10 and 3 × 5 in the same group give
    ''' valorSi = 35.
    ''' </summary>
    Public Function ConsultarSIsValoresRequisicao(empresa As Integer, obra As String, numPedReq As Integer) As ItemPedSI
        Dim itens As New ItemPedSI
        Dim strQuery As New StringBuilder

        Try

            strQuery.Append($"SELECT InsVinc_pedsi,
                                PlMes_pedsi,
                                SUM(Qtde_pedsi * PrecoOrc_temp) AS  valorSi
                           FROM ItemPedSI
                     CROSS APPLY(SELECT PrecoOrc_temp 
                                   FROM ItensCot_temp
			                      WHERE Empresa_temp = Empresa_pedsi
			                        AND Obra_temp = Obra_pedsi
				                    AND Insumo_temp = Insumo_pedsi
				                    AND NumPedido_temp = NumPedido_pedsi
				                    AND ItemPed_Temp = ItemPed_pedsi
				                   UNION ALL
				                 SELECT PrecoOrc_ServTemp
				                   FROM ItensCotServ_temp
				                  WHERE Empresa_ServTemp = Empresa_pedsi
				                    AND Obra_ServTemp = Obra_pedsi
				                    AND Serv_ServTemp = Insumo_pedsi
				                    AND NumPedido_ServTemp = NumPedido_pedsi
				                    AND ItemPed_ServTemp = ItemPed_pedsi) AS TabItem
                                    WHERE Empresa_pedsi = {empresa}
                                        AND Obra_pedsi = '{Replace(obra, "'", "''")}'
	                                    AND NumPedido_pedsi = {numPedReq}
                                GROUP BY InsVinc_pedsi
                                        ,PlMes_pedsi")

            ' The selected columns are not those of ItemPedSI, so callers must read them by name,
            ' such as valorSi.
            itens.loadDefaultView(strQuery.ToString)

            Return itens

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every requisition of a corporate agreement. When retornaCriadas is True, only those
    ''' with Estagio_ReqComp "0" are returned; otherwise all stages are returned.
    ''' </summary>
    Public Function ConsultarRequisicoesDeCompraPorAcordoCorporativo(numeroAcordoCorp As Integer,
                                                                     retornaCriadas As Boolean) As Talledex.UAU.Repositorio.RequisicaoCompra
        Dim requisicoes As New Talledex.UAU.Repositorio.RequisicaoCompra

        Try
            With requisicoes
                .Where.NumAc_ReqComp.Value = numeroAcordoCorp

                If retornaCriadas Then
                    .Where.Estagio_ReqComp.Value = "0"
                End If


                .Query.Load()
            End With

            Return requisicoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the non-deleted temp items of the agreement's requisitions for one input code, with
    ''' that requisition's Num_ReqComp. A tipoFreteInsumo of 0 keeps requisitions with no
    ''' NumPedFrete_ReqComp, and any other value keeps those that have one. That freight test is
    ''' skipped when the input appears exactly once in the agreement's input list.
    ''' </summary>
    Public Function ConsultarItensRequisicoesVinculadosItensAcordo(numeroAcordo As Integer,
                                                                   codigoInsumo As String,
                                                                   tipoFreteInsumo As Byte) As ItensCot_temp
        Dim itens As New ItensCot_temp
        Dim strQuery As New StringBuilder

        Try
            strQuery.Append($"SELECT ict.*
                                ,Num_ReqComp 
                            FROM ItensCot_temp  AS ict
                      INNER JOIN RequisicaoCompra  AS rc
                              ON ict.Empresa_temp = rc.Empresa_ReqComp
                             AND ict.Obra_temp = rc.Obra_ReqComp
                             AND ict.NumPedido_temp = rc.NumPed_ReqComp
                           WHERE rc.NumAc_ReqComp = {numeroAcordo}
                             AND ict.Insumo_temp = '{Replace(codigoInsumo, "'", "''")}'
                             AND ict.Excluido_temp = 0")

            ' The text appended here opens two parentheses that the OR clause below closes.
            ' Together they give AND ((freight test) OR (count = 1)), so the two appends must stay
            ' together and in this order.
            If tipoFreteInsumo = 0 Then
                strQuery.AppendLine(" AND ((NumPedFrete_ReqComp IS NULL) ")
            Else
                strQuery.AppendLine(" AND ((NumPedFrete_ReqComp IS NOT NULL) ")
            End If

            ' Example: if the input is listed twice in the agreement and tipoFreteInsumo is 0,
            ' only items of requisitions with a null NumPedFrete_ReqComp pass. A count of exactly
            ' 1 lets both kinds pass.
            strQuery.AppendLine($" OR (SELECT COUNT(1)
                                     FROM AcordoCorporativoInsumos AS aci
                                    WHERE aci.CodIns_aci = ict.Insumo_temp
                                      AND aci.NumAc_aci = {numeroAcordo}) = 1) ")

            itens.loadDefaultView(strQuery.ToString)

            Return itens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the item query above, applied to temp service lines, with the service code checked
    ''' against the agreement's service list.
    ''' </summary>
    Public Function ConsultarServicosRequisicoesVinculadosItensAcordo(numeroAcordo As Integer,
                                                                   codigoServico As String,
                                                                   tipoFreteServico As Byte) As ItensCotServ_temp
        Dim servicos As New ItensCotServ_temp
        Dim strQuery As New StringBuilder

        Try
            strQuery.Append($"SELECT icst.*
                                ,Num_ReqComp 
                            FROM ItensCotServ_temp  AS icst
                      INNER JOIN RequisicaoCompra  AS rc
                              ON icst.Empresa_ServTemp = rc.Empresa_ReqComp
                             AND icst.Obra_ServTemp = rc.Obra_ReqComp
                             AND icst.NumPedido_ServTemp = rc.NumPed_ReqComp
                           WHERE rc.NumAc_ReqComp = {numeroAcordo}
                             AND icst.Serv_ServTemp = '{Replace(codigoServico, "'", "''")}'
                             AND icst.Excluido_ServTemp = 0")

            ' Opens the same double parenthesis that the OR clause below closes, so these two
            ' appends depend on each other.
            If tipoFreteServico = 0 Then
                strQuery.AppendLine(" AND ((NumPedFrete_ReqComp IS NULL) ")
            Else
                strQuery.AppendLine(" AND ((NumPedFrete_ReqComp IS NOT NULL) ")
            End If

            strQuery.AppendLine($" OR (SELECT COUNT(1)
                                     FROM AcordoCorporativoServicos AS acs
                                    WHERE acs.CodServ_acs = icst.Serv_ServTemp
                                      AND acs.NumAc_acs = {numeroAcordo}) = 1) ")

            servicos.loadDefaultView(strQuery.ToString)

            Return servicos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the requisition has at least one row in the material or the service approval
    ''' table. Each table is counted separately, and MAX keeps the larger count. UNION removes equal
    ''' counts, but that does not change the maximum. Example: 0 material and 2 service approvals
    ''' give 2, so the result is True.
    ''' </summary>
    Public Function ExisteAprovacaoRequisicaoCompra(empresa As Short, obra As String, requisicao As Integer) As Boolean
        Dim reqCompras As New RequisicaoCompra
        Dim strQuery As New StringBuilder

        Try
            strQuery.Append($"SELECT QtdeAprovacao 
                            FROM RequisicaoCompra
                     CROSS APPLY(SELECT MAX(QtdeAprovacao) QtdeAprovacao 
					  			  FROM(SELECT COUNT(1) QtdeAprovacao
										 FROM AprovacaoPedMat
										WHERE Empresa_ApPedM = Empresa_ReqComp
			   							  AND Obra_ApPedM = Obra_ReqComp
										  AND NumPedido_ApPedM = NumPed_ReqComp
									UNION 
									SELECT COUNT(1) QtdeAprovacao
									  FROM AprovacaoPedServ
									 WHERE Empresa_ApPedS = Empresa_ReqComp
									   AND Obra_ApPedS = Obra_ReqComp
									   AND NumPedido_ApPedS = NumPed_ReqComp) AS TabAprov) AS TabAprov
									 WHERE Empresa_ReqComp = {empresa}
									   AND Obra_ReqComp = '{Replace(obra, "'", "''")}'
									   AND Num_ReqComp = {requisicao} ")

            reqCompras.loadDefaultView(strQuery.ToString)

            ' No matching requisition gives RowCount 0, so the result is False without reading the
            ' column.
            Return (reqCompras.RowCount <> 0 AndAlso reqCompras.GetColumn("QtdeAprovacao") > 0)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives a text label for a requisition. If another requisition of the same company and site
    ''' has NumPedFrete_ReqComp equal to this one's NumPed_ReqComp, this one is that requisition's
    ''' freight. The label then follows the principal's Tipo_ReqComp, 1 or 2. Otherwise the
    ''' requisition's own Tipo_ReqComp of 1 gives Material, and any other value gives Serviço.
    ''' </summary>
    Private Function RetornaDescTipoRequisicao(empresa As Short, obra As String, requisicao As Integer) As String
        Dim reqCompras As New RequisicaoCompra
        Dim strQuery As New StringBuilder

        Try
            strQuery.Append($"SELECT CASE WHEN ReqPrincipal.Tipo_ReqComp = 1 THEN 'Frete da requisição de material'
                                      WHEN ReqPrincipal.Tipo_ReqComp = 2 THEN 'Frete da requisição de seviço'
                                 ELSE
                                    CASE WHEN RequisicaoCompra.Tipo_ReqComp = 1 THEN 'Material' ELSE 'Serviço' END END AS DescTipo        
                            FROM RequisicaoCompra
                       LEFT JOIN RequisicaoCompra ReqPrincipal
                              ON RequisicaoCompra.Empresa_ReqComp = ReqPrincipal.Empresa_ReqComp
                             AND RequisicaoCompra.Obra_ReqComp = ReqPrincipal.Obra_ReqComp
                             AND RequisicaoCompra.NumPed_ReqComp = ReqPrincipal.NumPedFrete_ReqComp
                           WHERE RequisicaoCompra.Empresa_ReqComp = {empresa}
                             AND RequisicaoCompra.Obra_ReqComp = '{Replace(obra, "'", "''")}'
                             AND RequisicaoCompra.Num_ReqComp = {requisicao} ")

            reqCompras.loadDefaultView(strQuery.ToString)

            ' An unknown requisition returns an empty string instead of raising an error.
            If reqCompras.RowCount <> 0 Then
                Return reqCompras.GetColumn("DescTipo")
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
