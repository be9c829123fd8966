' Builds and queries the in-memory lists that this partial class shares with its budget export
' code. `_listaPlanilha` holds budget rows and is filled in one of three ways.
' `MontarListaPlanilha` replaces it from a database query, the array overload of `AdicionarLista`
' clears and refills it, and the recordset overload appends one row at a time.
' `AdicionarPlanejamentoModelo` turns a budget row, a month and a quantity into a planning record
' in `_listaAprovacaoPlanej`, which `ConsultarListaPorChave` later searches. Coefficient, price
' and control lookups read `_listCompinsFiltrado` and `_listControlePlanejamento`, so those must
' be loaded before records are added.
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.Framework
Imports Talledex.UAU.Framework.Base
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAU.Dal.Interfaces
Imports System.Collections.Specialized

Partial Public Class ExportacaoOrcamento
    Implements IDisposable

#Region "Atributos"

#End Region


#Region "Funções usadas pelo Planejamento"

    ''' <summary>
    ''' Rebuilds the budget list from a two-dimensional array whose first index picks the field,
    ''' through the `EnumPlanilha` values, and whose second index picks the row. Each entry is read
    ''' late-bound, so a wrong field index or type fails only at run time.
    ''' </summary>
    Public Sub AdicionarLista(Planilha As Object)

        Dim PlanInfo As Classes.Planilha
        Dim CountTab As Double

        Try

            LimparListaPlanilha()
            ' Starts one past the lower bound of the row dimension, so the first row is never
            ' loaded. An array with bounds 0 to 3 yields rows 1, 2 and 3.
            CountTab = LBound(Planilha, 2) + 1

            For CountTab = CountTab To UBound(Planilha, 2)  ' vertical
                PlanInfo = New Classes.Planilha
                PlanInfo.Custo_pla = Planilha(Enumeradores.EnumPlanilha.EnumCusto, CountTab)
                PlanInfo.Serv_pla = Planilha(Enumeradores.EnumPlanilha.EnumServico, CountTab)
                PlanInfo.Item_pla = Planilha(Enumeradores.EnumPlanilha.EnumItem, CountTab)
                ' An empty start or end date cell becomes `Nothing` instead of being converted as
                ' text.
                PlanInfo.Dini_pla = If(Planilha(Enumeradores.EnumPlanilha.EnumDini, CountTab) <> "", Planilha(Enumeradores.EnumPlanilha.EnumDini, CountTab), Nothing)
                PlanInfo.Dfim_pla = If(Planilha(Enumeradores.EnumPlanilha.EnumDfim, CountTab) <> "", Planilha(Enumeradores.EnumPlanilha.EnumDfim, CountTab), Nothing)
                PlanInfo.Descr_pla = Planilha(Enumeradores.EnumPlanilha.EnumDescricao, CountTab)
                PlanInfo.Unid_pla = Planilha(Enumeradores.EnumPlanilha.EnumUnidade, CountTab)
                PlanInfo.ItemQtdeUnid_pla = Planilha(Enumeradores.EnumPlanilha.EnumItemQtdeUnidade, CountTab)
                PlanInfo.Qdade_pla = Planilha(Enumeradores.EnumPlanilha.EnumQdade, CountTab)
                PlanInfo.Qdade_pai = Planilha(Enumeradores.EnumPlanilha.EnumQdade_pai, CountTab)
                PlanInfo.Prodeq_pla = Planilha(Enumeradores.EnumPlanilha.EnumProdEq, CountTab)
                PlanInfo.Empresa_pla = Planilha(Enumeradores.EnumPlanilha.EnumEmpresa, CountTab)
                PlanInfo.Obra_pla = Planilha(Enumeradores.EnumPlanilha.EnumObra, CountTab)
                PlanInfo.Produto = Planilha(Enumeradores.EnumPlanilha.EnumProduto, CountTab)
                PlanInfo.Contrato = Planilha(Enumeradores.EnumPlanilha.EnumContrato, CountTab)
                PlanInfo.NumOrca_pla = Planilha(Enumeradores.EnumPlanilha.EnumOrcamento, CountTab)

                PlanInfo.CodCateg_Pla = Planilha(Enumeradores.EnumPlanilha.EnumCodCateg, CountTab)
                PlanInfo.Integrado_pla = Planilha(Enumeradores.EnumPlanilha.EnumIntegrado, CountTab)
                PlanInfo.CodExternoInteg_pla = Planilha(Enumeradores.EnumPlanilha.EnumCodExternoIntegracao, CountTab)
                PlanInfo.ItemProduto = Planilha(Enumeradores.EnumPlanilha.EnumItemProduto, CountTab)
                PlanInfo.Num_pla = Planilha(Enumeradores.EnumPlanilha.EnumNumPla, CountTab)
                ' The list was cleared at the start, so after the loop it holds exactly the
                ' array's rows, in array order.
                _listaPlanilha.Add(PlanInfo)

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the budget rows of one company, work and budget whose items appear in `chavePlanilha`.
    ''' `produto` and `contrato` are used only for the `PlanProd` lookup.
    ''' </summary>
    Public Sub MontarListaPlanilha(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer, ByVal produto As Integer, ByVal contrato As Integer, ByVal chavePlanilha As String)
        Dim RsTabPla As Repositorio.Planilha
        Dim processoCCC As Integer
        Dim ctrPlan As New PlanProd
        Dim Gerplan As New GerPlanejamento
        Try

            ' Clears the list object currently held, then assigns a new list built from the
            ' query's first table. Any other reference to the old list is left empty.
            LimparListaPlanilha()


            '--------------------------------
            'Carregar Lista Planilha

            RsTabPla = ConsultarDadosOrcamento(empresa, obra, orcamento, chavePlanilha)
            ' The row count of the `PlanProd` result decides whether the item value is read into
            ' `processoCCC`.
            ctrPlan = Gerplan.ConsultarPlanProd(empresa, obra, produto, contrato)


            ' Se existe CCC
            If ctrPlan.RowCount <> 0 Then
                ' 1 - produção direta(Serv_pla = Produto.Serv_pro) 2 - comercialização(Serv_pla=Produto.Serv_ppr)
                processoCCC = MetodosGerais.Dbl(ctrPlan.Item_ppl)
            End If
            '
            'Carregar Lista Planilha com DataTable
            '
            _listaPlanilha = RsTabPla.GetDataSet.Tables(0).AsEnumerable.[Select](Function(r) New Classes.Planilha() With {
                    .Num_pla = MetodosGerais.Dbl(r.Field(Of Double)("Num_pla")),
                    .Empresa_pla = MetodosGerais.Dbl(r.Field(Of Double)("Empresa_pla")),
                    .Descr_ins = Replace(r.Field(Of String)("descr_pla"), """", " "),
                    .Anexos_pla = MetodosGerais.Dbl(r.Field(Of Double)("Anexos_pla")),
                    .Obra_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("Obra_pla")),
                    .Serv_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("Serv_pla")),
                    .Descr_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("Descr_pla")),
                    .DescrDetalhe_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("DescrDetalhe_pla")),
                    .Unid_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("Unid_pla")),
                    .Custo_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("custo_pla")),
                    .Agrupador_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("Agrupador_pla")),
                    .Qdade_pla = MetodosGerais.Dbl(r.Field(Of Double)("qdade_pla")),
                    .Dini_pla = MetodosGerais.RInfoData(r.Field(Of Object)("Dini_pla")),
                    .Dfim_pla = MetodosGerais.RInfoData(r.Field(Of Object)("Dfim_pla")),
                    .NumOrca_pla = MetodosGerais.Dbl(r.Field(Of Double)("NumOrca_pla")),
                    .CodCateg_Pla = MetodosGerais.RInfoStr(r.Field(Of Object)("CodCateg_Pla")),
                    .Integrado_pla = MetodosGerais.RInfoBoo(r.Field(Of Object)("Integrado_Pla")),
                    .CodExternoInteg_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("CodExternoInteg_pla")),
                    .bdi_pla = MetodosGerais.Dbl(r.Field(Of Double)("Bdi_pla")),
                    .CustoPorcent_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("CustoPorcent_pla")),
                    .CustoUnitMao_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoUnitMao_pla")),
                    .CustoUnitMat_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoUnitMat_pla")),
                    .CustoUnit_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoUnit_pla")),
                    .CustoTot_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoTot_pla")),
                    .CustoUnitEquip_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoUnitEquip_pla")),
                    .CustoUnitServ_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoUnitServ_pla")),
                    .Prodeq_pla = MetodosGerais.Dbl(r.Field(Of Double)("ProdEq_Pla")),
                    .CustoUnitTrans_pla = MetodosGerais.Dbl(r.Field(Of Double)("CustoUnitTrans_pla")),
                    .CivilPes_pla = MetodosGerais.Dbl(r.Field(Of Double)("CivilPes_pla")),
                    .Item_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("Item_pla")),
                    .ItemQtdeUnid_pla = If(IsDBNull(CType(r.Field(Of Object)("ItemQtdeUnid_pla"), Object)) = True, 0, CType(r.Field(Of Object)("ItemQtdeUnid_pla"), Object)),
                    .ItemPai_pla = MetodosGerais.RInfoStr(r.Field(Of Object)("ItemPai_pla")),
                    .CustoTotMao = MetodosGerais.Dbl(r.Field(Of Double)("CustoTotMao")),
                    .CustoTotEquip = MetodosGerais.Dbl(r.Field(Of Double)("CustoTotEquip")),
                    .CustoTotMat = MetodosGerais.Dbl(r.Field(Of Double)("CustoTotMat")),
                    .CustoTotServ = MetodosGerais.Dbl(r.Field(Of Double)("CustoTotServ")),
                    .CustoTotTrans = MetodosGerais.Dbl(r.Field(Of Double)("CustoTotTrans")),
                    .Qdade_pai = MetodosGerais.Dbl(r.Field(Of Double)("Qdade_pai"))
            }).ToList()


        Catch ex As Exception
            ' `Throw` without an argument passes the exception on with its original stack trace,
            ' as in every method here.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns a repository object loaded with one row per budget item in `chavePlanilha`, ordered
    ''' by item. Besides the stored columns, each row carries computed cost totals and the parent
    ''' quantity.
    ''' </summary>
    Public Function ConsultarDadosOrcamento(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer, ByVal chavePlanilha As String) As Repositorio.Planilha
        Dim Planilha As New Repositorio.Planilha
        Dim sql As String
        ' Maps parameter names to item values. Items travel as SQL parameters, while company, work
        ' and budget are written into the text.
        Dim chaves As New ListDictionary
        Try
            ' Each comma-separated entry is trimmed, stripped of surrounding single quotes and has
            ' doubled quotes undone. `"'1.1', '1.2'"` becomes `@Chave0 = 1.1` and `@Chave1 = 1.2`.
            ' An empty string still adds one key with an empty value. Commas inside an item always
            ' split it.
            For Each chave In chavePlanilha.Split(","c)
                ' The name suffix is the count before the add, so names run `@Chave0`, `@Chave1`
                ' and so on and stay unique even when values repeat.
                chaves.Add("@Chave" & chaves.Count, chave.Trim().Trim("'"c).Replace("''", "'"))
            Next

            ' Each `CustoTot*` column is quantity times the matching unit cost, so quantity 3 with
            ' labour unit cost 5 gives `CustoTotMao` 15. `qdade_pai` is 1 for rows without a
            ' parent. For other rows it is the quantity of the parent item in the same budget when
            ' that parent has `ItemQtdeUnid_pla = 1`, otherwise 1. A parent with quantity 10 and
            ' that flag set gives 10.
            sql = $"SELECT
	                                        Num_pla
                                           ,Empresa_pla
                                           ,descr_pla AS Descr_ins
                                           ,Anexos_pla
                                           ,Obra_pla
                                           ,Serv_pla
                                           ,Descr_pla
                                           ,DescrDetalhe_pla
                                           ,Unid_pla
                                           ,custo_pla
                                           ,Agrupador_pla
                                           ,qdade_pla
                                           ,Dini_pla
                                           ,Dfim_pla
                                           ,NumOrca_pla
                                           ,CodCateg_Pla
                                           ,Integrado_Pla
                                           ,CodExternoInteg_pla
                                           ,Bdi_pla
                                           ,CustoPorcent_pla
                                           ,(Planilha.CustoUnitMao_pla / 1) AS CustoUnitMao_pla
                                           ,(Planilha.CustoUnitMat_pla / 1) AS CustoUnitMat_pla
                                           ,(Planilha.CustoUnit_pla / 1) AS CustoUnit_pla
                                           ,(Planilha.CustoTot_pla / 1) AS CustoTot_pla
                                           ,(Planilha.CustoUnitEquip_pla / 1) AS CustoUnitEquip_pla
                                           ,(Planilha.CustoUnitServ_pla / 1) AS CustoUnitServ_pla
                                           ,ProdEq_pla
                                           ,CustoUnitTrans_pla
                                           ,CivilPes_pla
                                           ,Item_pla
                                           ,ISNULL(ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla
                                           ,ItemPai_pla
                                           ,(Qdade_pla * (Planilha.CustoUnitMao_pla / 1)) AS CustoTotMao
                                           ,(Qdade_pla * (Planilha.CustoUnitEquip_pla / 1)) AS CustoTotEquip
                                           ,(Qdade_pla * (Planilha.CustoUnitMat_pla / 1)) AS CustoTotMat
                                           ,(Qdade_pla * (Planilha.CustoUnitServ_pla / 1)) AS CustoTotServ
                                           ,(Qdade_pla * (Planilha.CustoUnitTrans_pla / 1)) AS CustoTotTrans
                                           ,CASE
		                                        WHEN planilha.ItemPai_pla IS NULL THEN 1
		                                        ELSE (CASE
				                                        WHEN planilha.ItemPai_pla IS NOT NULL THEN ISNULL((SELECT
							                                        qdade_pla
						                                        FROM planilha pla
						                                        WHERE pla.Empresa_pla = planilha.Empresa_pla
						                                        AND pla.Obra_pla = planilha.Obra_pla
						                                        AND pla.NumOrca_pla = planilha.NumOrca_pla
						                                        AND ItemQtdeUnid_pla = 1
						                                        AND pla.Item_pla = planilha.ItemPai_pla)
					                                        , 1)
				                                        ELSE 1
			                                        END)
	                                        END qdade_pai
                                        FROM Planilha
                                        WHERE Empresa_pla = {empresa}
                                        AND Obra_pla = '{Replace(obra, "'", "''")}'
                                        AND NumOrca_pla = {orcamento}
                                        AND Item_pla IN ({String.Join(", ", chaves.Keys.Cast(Of String)())})
                                        ORDER BY Item_Pla"
            ' Runs the query with the key dictionary as its parameter set, filling the same object
            ' that is returned.
            Planilha.LoadFromSql(sql, chaves)

            Return Planilha

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends one budget row taken from the current fields of a recordset, without clearing the
    ''' list first.
    ''' </summary>
    Public Sub AdicionarLista(RsTabPlan As UAUADODB.Fields, produto As Integer, contrato As Integer)

        Dim PlanInfo As Classes.Planilha

        Try

            ' Concatenating with `""` turns a null field into an empty string. Fields without it,
            ' such as cost, quantities, integration flag and number, take the field value as it
            ' is.
            PlanInfo = New Classes.Planilha
            PlanInfo.Custo_pla = RsTabPlan.Item("custo_pla").Value
            PlanInfo.Serv_pla = RsTabPlan.Item("Serv_pla").Value & ""
            PlanInfo.Item_pla = RsTabPlan.Item("Item_pla").Value & ""
            ' A null or empty date becomes `Nothing`, matching the array overload.
            PlanInfo.Dini_pla = If((RsTabPlan.Item("Dini_pla").Value & "") <> "", RsTabPlan.Item("Dini_pla").Value, Nothing)
            PlanInfo.Dfim_pla = If((RsTabPlan.Item("Dfim_pla").Value & "") <> "", RsTabPlan.Item("Dfim_pla").Value, Nothing)
            PlanInfo.Descr_pla = RsTabPlan.Item("Descr_pla").Value & ""
            PlanInfo.Unid_pla = RsTabPlan.Item("Unid_pla").Value & ""
            PlanInfo.ItemQtdeUnid_pla = RsTabPlan.Item("ItemQtdeUnid_pla").Value
            PlanInfo.Qdade_pla = RsTabPlan.Item("Qdade_pla").Value
            PlanInfo.Qdade_pai = RsTabPlan.Item("Qdade_pai").Value
            PlanInfo.Prodeq_pla = RsTabPlan.Item("ProdEq_Pla").Value
            PlanInfo.Empresa_pla = RsTabPlan.Item("Empresa_Pla").Value & ""
            PlanInfo.Obra_pla = RsTabPlan.Item("Obra_Pla").Value & ""
            ' Only rows whose cost type trims to `"D"` get the caller's product and contract.
            ' Every other row gets -3 in both.
            PlanInfo.Produto = If(Trim(Format(RsTabPlan.Item("custo_pla").Value, "")) = "D", produto, -3)
            PlanInfo.Contrato = If(Trim(Format(RsTabPlan.Item("custo_pla").Value, "")) = "D", contrato, -3)
            PlanInfo.NumOrca_pla = RsTabPlan.Item("NumOrca_Pla").Value & ""
            PlanInfo.CodCateg_Pla = RsTabPlan.Item("CodCateg_Pla").Value & ""
            PlanInfo.Integrado_pla = RsTabPlan.Item("Integrado_Pla").Value
            PlanInfo.CodExternoInteg_pla = RsTabPlan.Item("CodExternoInteg_pla").Value & ""
            PlanInfo.ItemProduto = 0
            PlanInfo.Num_pla = RsTabPlan.Item("Num_Pla").Value
            ' `ItemProduto` is always 0 for rows added this way.
            _listaPlanilha.Add(PlanInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Empties the shared budget list in place, so every reference to it sees the change.
    ''' </summary>
    Public Sub LimparListaPlanilha()
        Try
            _listaPlanilha.Clear()
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Empties the planning records that `ConsultarListaPorChave` searches.
    ''' </summary>
    Public Sub LimparListaAprovacao()
        Try
            _listaAprovacaoPlanej.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Creates one planning record for a budget row, month and service quantity, and appends it to
    ''' `_listaAprovacaoPlanej`. Nothing prevents a second record with the same keys.
    ''' </summary>
    Private Sub AdicionarPlanejamentoModelo(ByVal Mes As Date, ByVal Qtde As Double, infoPlanilha As Classes.Planilha)

        Dim PlanejamentoModelo_ As PlanejamentoModelo
        Dim coeficiente, preco As Double

        Try

            PlanejamentoModelo_ = New PlanejamentoModelo()

            PlanejamentoModelo_.EmpresaPl = infoPlanilha.Empresa_pla
            PlanejamentoModelo_.ObraPl = infoPlanilha.Obra_pla
            PlanejamentoModelo_.MesPl = Mes
            PlanejamentoModelo_.CompPl = infoPlanilha.Serv_pla
            PlanejamentoModelo_.ItemPl = infoPlanilha.Item_pla
            PlanejamentoModelo_.ContratoPl = infoPlanilha.Contrato
            PlanejamentoModelo_.ProdutoPl = infoPlanilha.Produto
            PlanejamentoModelo_.QuantidadeServPL = Qtde

            ' Looks for the first compins entry at service level, meaning empty parent input and
            ' empty input, that has the row's company, work, service and integration flag.
            Dim result = _listCompinsFiltrado.FindIndex(
                Function(item)
                    Return item.Empresa_cins = infoPlanilha.Empresa_pla AndAlso
                    item.Obra_cins = infoPlanilha.Obra_pla AndAlso
                    item.Serv_cins = infoPlanilha.Serv_pla AndAlso
                    item.Integ_cins = infoPlanilha.Integrado_pla AndAlso
                    item.InsumoPai_cins = "" AndAlso
                    item.Ins_cins = ""
                End Function)

            ' Pegando Coef e preco serv  anterior
            If result <> -1 Then
                ' Without a match, coefficient and price keep their default of 0. The previous
                ' service quantity is always 0.
                coeficiente = _listCompinsFiltrado(result).Coef_cins
                preco = _listCompinsFiltrado(result).Preco_cins
            End If

            PlanejamentoModelo_.CoefAnterior = coeficiente
            PlanejamentoModelo_.PrecoAnterior = preco
            PlanejamentoModelo_.QtdeServAnterior = 0

            ' Passando lote desbloqueado
            PlanejamentoModelo_.ControleItemServPL = If(
                _listControlePlanejamento.FindIndex(
                    Function(item)
                        Return item.empresa = infoPlanilha.Empresa_pla AndAlso
                                item.obra = infoPlanilha.Obra_pla AndAlso
                                item.item = infoPlanilha.Item_pla AndAlso
                                item.contrato = infoPlanilha.Contrato AndAlso
                                item.produto = infoPlanilha.Produto AndAlso
                                item.serv = infoPlanilha.Serv_pla
                    End Function) = -1, 0, 1)


            _listaAprovacaoPlanej.Add(PlanejamentoModelo_)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Returns the first planning record that matches all seven compared keys, or `Nothing` when
    ''' none does.
    ''' </summary>
    Public Function ConsultarListaPorChave(empresa As Integer, obra As String, insumoPl As String, mesPl As String, compPl As String, itemPl As String, contratoPl As Integer, produtoPL As Integer) As PlanejamentoModelo
        Try
            Dim index As Integer = _listaAprovacaoPlanej.FindIndex(
                Function(item)
                    ' The month is compared as text, so `mesPl` must be written in the
                    ' `FORMAT_DATE_SQL` format. A month given in any other format finds nothing.
                    Return item.EmpresaPl = empresa AndAlso
                    item.ObraPl = obra AndAlso
                    item.MesPl.ToString(FORMAT_DATE_SQL) = mesPl AndAlso
                    item.CompPl = compPl AndAlso
                    item.ItemPl = itemPl AndAlso
                    item.ContratoPl = contratoPl AndAlso
                    item.ProdutoPl = produtoPL
                End Function)

            ' `FindIndex` gives -1 when no record matches, and that case returns `Nothing` instead
            ' of indexing the list.
            If index <> -1 Then
                Return _listaAprovacaoPlanej(index)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
