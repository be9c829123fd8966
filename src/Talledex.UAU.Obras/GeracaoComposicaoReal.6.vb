' Loads database rows into private lists that the composition generation later reads: CompIns
' insumo rows, processes, linked-process totals, process additions and discounts, outputs for
' planned insumos, service tracking and planned services. Each loader builds a SQL string, either
' inline or through a Retornar* helper. It runs the query through the repository object's
' loadDefaultView and projects table 0 of its DataSet into typed objects assigned to a class
' field, replacing what the field held before. Text filters are escaped by doubling single quotes
' before interpolation, while numeric keys are inserted as they are. Every Catch block rethrows
' the exception unchanged.
Imports System.Text
Imports Talledex.UAU.Helpers.Extensions
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Dtos.MontagemDeParcela
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Dtos
Imports Talledex.UAU.Dal.Interfaces.Base
Imports Talledex.UAU.Contratos

Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Loads CompIns rows for one company, work and month, joined to Insumos for the G1G2, Encargo
    ''' and VincReceita attributes, then hands the loaded object to the overload taking CompIns so
    ''' the rows land in _listaDadosInsumo.
    ''' </summary>
    Private Sub MontarListaCompins(plan As Planejamento)
        Dim comando As String
        Dim compins As New CompIns
        Try
            ' Coefficient and the three price columns are returned as zero NUMERIC(27,15) values
            ' instead of the stored ones, so this list carries keys and insumo attributes with
            ' zeroed amounts. The month filter uses plan.MesFormatado, not MesDate.
            comando = $"SELECT empresa_cins,
                           obra_cins,
                           prod_cins,
                           contrato_cins,
                           item_cins,
                           comp_cins,
                           ins_cins,
                           mes_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS coef_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS preco_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS precosaldo_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS precorealizado_cins,
                           Insumos.G1G2_ins, 
                           Insumos.Encargo_ins, 
                           Insumos.VincReceita_ins 
                    FROM   CompIns
                    INNER JOIN Insumos
                    ON  empresa_cins = Empresa_ins
                    AND obra_cins = Obra_ins
                    AND ins_cins = Cod_ins
                    WHERE  empresa_cins = {plan.Empresa}
                           AND obra_cins = '{Replace(plan.Obra, "'", "''")}'
                           AND mes_cins = '{plan.MesFormatado}'"

            ' Only Item is tested here. When it is filled, the query is narrowed to a full
            ' product, contract, item, service and insumo key, with Produto and Contrato inserted
            ' unquoted as numbers. When it is empty, the whole work for the month is loaded.
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then
                comando &= $"AND item_cins = '{Replace(plan.Item, "'", "''")}'
                         AND prod_cins = {plan.Produto}
                         AND contrato_cins = {plan.Contrato}
                         AND comp_cins = '{Replace(plan.Servico, "'", "''")}'
                         AND ins_cins = '{Replace(plan.Insumo, "'", "''")}'"
            End If

            ' loadDefaultView runs the text as built, so the appended filter must keep valid SQL
            ' after the closing quote of the month literal.
            compins.loadDefaultView(comando)
            MontarListaCompins(compins)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Shared projection for every query whose result has the CompIns column set plus G1G2_ins,
    ''' Encargo_ins and VincReceita_ins. Column names are looked up in the DataRow by name, so the
    ''' lower-case aliases in the SQL still match these mixed-case names.
    ''' </summary>
    Private Sub MontarListaCompins(compins As CompIns)
        Try
            ' The query result replaces the whole list, so a call with no matching rows leaves
            ' _listaDadosInsumo empty. VincReceita_ins is the only column whose DBNull is turned
            ' into 0; the other values are assigned as read.
            Me._listaDadosInsumo = (From item In compins.GetDataSet.Tables(0)
                                    Select New DadosInsumo With
                                               {.Compins = New CompInsInfo With
                                                    {.Empresa_cins = item("Empresa_cins"),
                                                    .Obra_cins = item("Obra_cins"),
                                                    .Prod_cins = item("Prod_cins"),
                                                    .Contrato_cins = item("Contrato_cins"),
                                                    .Item_cins = item("Item_cins"),
                                                    .Comp_cins = item("Comp_cins"),
                                                    .Ins_cins = item("Ins_cins"),
                                                    .Mes_cins = item("Mes_cins"),
                                                    .Coef_cins = item("Coef_cins"),
                                                    .Preco_cins = item("Preco_cins"),
                                                    .PrecoSaldo_Cins = item("PrecoSaldo_Cins"),
                                                    .PrecoRealizado_Cins = item("PrecoRealizado_Cins")
                                                    },
                                                .Encargo = item("Encargo_ins"),
                                                .G1G2 = item("G1G2_ins"),
                                                .VinculoReceita = If(IsDBNull(item("VincReceita_ins")), 0, item("VincReceita_ins"))
                                                }).ToList

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds the same DadosInsumo shape from DadosCompIns objects that are already loaded instead
    ''' of from a query. The four amounts are set to 0 in code, matching the zero casts of the SQL
    ''' loader.
    ''' </summary>
    Private Sub MontarListaCompins(listaCompIns As List(Of DadosCompIns))
        Try
            ' A fresh list is created first, so an empty listaCompIns yields an empty list rather
            ' than keeping earlier rows.
            Me._listaDadosInsumo = New List(Of DadosInsumo)
            For Each item In listaCompIns
                Me._listaDadosInsumo.Add(New DadosInsumo With
                                               {.Compins = New CompInsInfo With
                                                    {.Empresa_cins = item.Empresa_cins,
                                                    .Obra_cins = item.Obra_cins,
                                                    .Prod_cins = item.Prod_cins,
                                                    .Contrato_cins = item.Contrato_cins,
                                                    .Item_cins = item.Item_cins,
                                                    .Comp_cins = item.Comp_cins,
                                                    .Ins_cins = item.Ins_cins,
                                                    .Mes_cins = item.Mes_cins,
                                                    .Coef_cins = 0,
                                                    .Preco_cins = 0,
                                                    .PrecoSaldo_Cins = 0,
                                                    .PrecoRealizado_Cins = 0},
                                                .Encargo = item.Encargo_ins,
                                                .G1G2 = item.G1G2_ins,
                                                .VinculoReceita = If(item.IsColumnNull("VincReceita_ins"), 0, item.VincReceita_ins)
                                                })
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Montar lista do Compins se o insumo estiver inativo e o CompIns estiver com preço zerado e coeficiente estiver zerado,
    ''' porém o PlanIns esteja com o preço preenchido pois o valor orçado da inclusão foi tirado da geração para cálculo do incorrido
    ''' </summary>
    Private Sub MontarListaCompinsInsumosInativos(plan As Planejamento)
        Dim comando As New StringBuilder
        Dim compins As New CompIns
        Try
            ' Unlike the first loader, preco_cins keeps its stored value while the coefficient and
            ' the other prices are zeroed. Rows must match PlanInsumo on the full key with
            ' AtInat_pi = 1. Months with a Volta row for the same company and work are excluded.
            ' There is no month filter, so every remaining month of the product and contract is
            ' returned.
            comando.Append($"SELECT empresa_cins,
                           obra_cins,
                           prod_cins,
                           contrato_cins,
                           item_cins,
                           comp_cins,
                           ins_cins,
                           mes_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS coef_cins,
                           CAST(preco_cins AS NUMERIC(27, 15))  AS preco_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS precosaldo_cins,
                           CAST(0 AS NUMERIC(27, 15))  AS precorealizado_cins,
                           Insumos.G1G2_ins, 
                           Insumos.Encargo_ins, 
                           Insumos.VincReceita_ins 
                    FROM   CompIns
                        INNER JOIN Insumos
                            ON  empresa_cins = Empresa_ins
                            AND obra_cins = Obra_ins
                            AND ins_cins = Cod_ins
                        INNER JOIN PlanInsumo ON PlanInsumo.Empresa_pi = CompIns.Empresa_cins AND PlanInsumo.Obra_pi = CompIns.Obra_cins 
		                    AND PlanInsumo.Prod_pi = CompIns.Prod_cins AND PlanInsumo.Contrato_pi = CompIns.Contrato_cins 
                            AND PlanInsumo.Item_pi = CompIns.Item_cins
		                    AND PlanInsumo.Serv_pi = CompIns.Comp_cins AND PlanInsumo.CodIns_pi = CompIns.Ins_cins
                    WHERE  empresa_cins = {plan.Empresa}
                           AND obra_cins = '{Replace(plan.Obra, "'", "''")}'
                           AND prod_cins = {plan.Produto}
                           AND contrato_cins = {plan.Contrato}
                           AND PlanInsumo.AtInat_pi = 1 
                           AND NOT EXISTS(SELECT NULL
                                          FROM   Volta AS v
                                          WHERE  v.Empresa_vo = empresa_cins
                                                  AND v.Obra_vo = obra_cins
                                                  AND v.Mes_vo = mes_cins) ")

            ' Item is matched as a prefix, not exactly. For example, Item "01" keeps "01", "01.02"
            ' and "010".
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then
                comando.AppendLine($" AND Item_cins LIKE '{Replace(plan.Item, "'", "''")}%' ")
            End If
            ' Service and insumo filters are applied independently of each other and of Item,
            ' unlike the single combined block in the first loader.
            If Not IsNothing(plan.Servico) AndAlso plan.Servico <> "" Then
                comando.AppendLine($" AND comp_cins = '{Replace(plan.Servico, "'", "''")}' ")
            End If
            If Not IsNothing(plan.Insumo) AndAlso plan.Insumo <> "" Then
                comando.AppendLine($" AND ins_cins = '{Replace(plan.Insumo, "'", "''")}' ")
            End If

            ' The ORDER BY groups rows by key with months ascending, and the LINQ projection keeps
            ' that order in _listaDadosInsumo.
            comando.AppendLine(" ORDER BY empresa_cins, obra_cins, prod_cins, contrato_cins, item_cins, comp_cins, ins_cins, mes_cins ")

            compins.loadDefaultView(comando.ToString)
            ' The rows go through the same projection as the first loader, so both queries must
            ' expose identical column names.
            Me.MontarListaCompins(compins)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The SQL comes from RetornarSQLProcessos, and its result must contain Empresa_proc,
    ''' Obra_proc, Num_proc, TipoDoc_proc, ValBruto and ValLiq. MontarListaProcessosInsumos writes
    ''' the same _listaProcessos field, so whichever runs last decides its contents.
    ''' </summary>
    Private Sub MontarListaProcessos(empresa As Int16, obra As String)
        Dim _dadosProc As New Dados_Proc
        Try
            _dadosProc.loadDefaultView(RetornarSQLProcessos(empresa, obra))

            Me._listaProcessos = (From item In _dadosProc.GetDataSet().Tables(0)
                                  Select New DadosProcesso() With
                                  {
                                    .Empresa = item("Empresa_proc"),
                                    .Obra = item("Obra_proc"),
                                    .NumProcesso = item("Num_proc"),
                                    .TipoProcesso = item("TipoDoc_proc"),
                                    .ValorBruto = item("ValBruto"),
                                    .ValorLiquido = item("ValLiq")
                                  }).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Loads per-process totals (SomaDosProcessos) of linked processes, keyed by parent process and
    ''' planning item, service, insumo and month, for one company, work and month.
    ''' </summary>
    Private Sub MontarListaValoresVinculoProcessosVinculados(empresa As Int16, obra As String, mes As Date)
        Dim _dadosVincProcVinculados As New ItemProcSI
        Try
            _dadosVincProcVinculados.loadDefaultView(RetornarConsultaValorLiquidoDosProcessosVinculados(empresa, obra, mes))

            ' Replaces _listaVincProcVinculados.
            ' MontarListaValoresVinculoProcessosVinculadosInsumo assigns the same field with the
            ' same projection, so the two differ only in the query used.
            Me._listaVincProcVinculados = (From item In _dadosVincProcVinculados.GetDataSet().Tables(0)
                                  Select New DadosValorVinculoProcessoVinculado() With
                                  {
                                    .Empresa = item("Empresa_itsi"),
                                    .Obra = item("Obra_itsi"),
                                    .NumProcessoPai = item("NumProc_itsi"),
                                    .Contrato = item("Contrato_itsi"),
                                    .Produto = item("Prod_itsi"),
                                    .Valor = item("SomaDosProcessos"),
                                    .ItemPL = item("Item_itsi"),
                                    .servicoPL = item("Comp_itsi"),
                                    .InsumoPL = item("InsumoPL_itsi"),
                                    .MesPL = item("PLMes_itsi")
                                  }).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same projection as the month-wide loader, but the query is built from the whole
    ''' Planejamento, as returned by RetornarConsultaValorLiquidoDosProcessosVinculadosInsumo.
    ''' </summary>
    Private Sub MontarListaValoresVinculoProcessosVinculadosInsumo(plan As Planejamento)
        Dim _dadosVincProcVinculados As New ItemProcSI
        Try
            _dadosVincProcVinculados.loadDefaultView(RetornarConsultaValorLiquidoDosProcessosVinculadosInsumo(plan))

            Me._listaVincProcVinculados = (From item In _dadosVincProcVinculados.GetDataSet().Tables(0)
                                  Select New DadosValorVinculoProcessoVinculado() With
                                  {
                                    .Empresa = item("Empresa_itsi"),
                                    .Obra = item("Obra_itsi"),
                                    .NumProcessoPai = item("NumProc_itsi"),
                                    .Contrato = item("Contrato_itsi"),
                                    .Produto = item("Prod_itsi"),
                                    .Valor = item("SomaDosProcessos"),
                                    .ItemPL = item("Item_itsi"),
                                    .servicoPL = item("Comp_itsi"),
                                    .InsumoPL = item("InsumoPL_itsi"),
                                    .MesPL = item("PLMes_itsi")
                                  }).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Variant of MontarListaProcessos whose query is narrowed to one planning key (product,
    ''' contract, item, service, insumo) through RetornarSQLProcessosInsumosPLInativos. It needs the
    ''' same six result columns.
    ''' </summary>
    Private Sub MontarListaProcessosInsumos(empresa As Int16, obra As String, produto As Integer, contrato As Integer, itemPL As String,
                                      servico As String, insumoPL As String)
        Dim _dadosProc As New Dados_Proc
        Try
            _dadosProc.loadDefaultView(RetornarSQLProcessosInsumosPLInativos(empresa, obra, produto, contrato, itemPL, servico, insumoPL))

            Me._listaProcessos = (From item In _dadosProc.GetDataSet().Tables(0)
                                  Select New DadosProcesso() With
                                  {
                                    .Empresa = item("Empresa_proc"),
                                    .Obra = item("Obra_proc"),
                                    .NumProcesso = item("Num_proc"),
                                    .TipoProcesso = item("TipoDoc_proc"),
                                    .ValorBruto = item("ValBruto"),
                                    .ValorLiquido = item("ValLiq")
                                  }).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MontarListaAcrescDescontoProcesso(empresa As Int16, obra As String, mesFechamento As Date)

        Dim _dadosAcrescDesc As New AcrescDesc_Proc

        Try
            ' The field is reset to an empty list before the query runs. If loading fails, callers
            ' see no discounts or additions rather than those of a previous work or month.
            Me._listaAcrescDescProcesso = Nothing
            Me._listaAcrescDescProcesso = New List(Of DadosAcrescDesconto)()

            _dadosAcrescDesc.loadDefaultView(RetornarSqlTotalDescontoEAcrescimoDoProcesso(empresa, obra, mesFechamento))

            ' One DadosAcrescDesconto per process, carrying the discount and addition totals from
            ' RetornarSqlTotalDescontoEAcrescimoDoProcesso.
            Me._listaAcrescDescProcesso = (From item In _dadosAcrescDesc.GetDataSet().Tables(0)
                                           Select New DadosAcrescDesconto() With
                                  {
                                   .Empresa = item("Empresa_Acd"),
                                   .Obra = item("Obra_Acd"),
                                   .NumProcesso = item("NumProc_acd"),
                                   .ValorAcrescimo = item("ValorAcrescimo"),
                                   .ValorDesconto = item("ValorDesconto")
                                 }).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub MontarListaSaidaParaInsumoPlanejado(empresa As Short, obra As String, mesFechamento As Date)

        Dim _SiSaida As New SiSaida

        Try

            ' The field is cleared to Nothing first, so after a failed load it is Nothing rather
            ' than stale.
            Me._listaSaidaInsumoPlanejado = Nothing
            _SiSaida.loadDefaultView(RetornarConsultaSaidaParaInsumoPlanejado(empresa, obra, mesFechamento))

            ' Empresa, Obra and MesPL come from the parameters, not from the rows. Every entry is
            ' therefore stamped with the requested month, and only the process, planning key and
            ' output quantity and unit total are read from the result.
            Me._listaSaidaInsumoPlanejado =
                (From item In _SiSaida.GetDataSet().Tables(0)
                 Select New SaidaParaInsumoPlanejado() With {
                         .Empresa = empresa,
                         .Obra = obra,
                         .NumProcesso = item("NumProc_tmp"),
                         .MesPL = mesFechamento,
                         .InsumoPL = item("Ins_tmp"),
                         .ContratoPL = item("Contrato_tmp"),
                         .ProdutoPL = item("Prod_tmp"),
                         .ServicoPL = item("Comp_tmp"),
                         .ItemPL = item("Item_tmp"),
                         .QtdeSai = item("QtdeSai"),
                         .TotUnitSai = item("TotUnitSai")
                         }).ToList

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function RetornarSqlTotalDescontoEAcrescimoDoProcesso(empresa As Int16, obra As String, mesFechamento As Date) As String

        Try

            ' Tipo_Acd = 1 is summed as discount and any other type as addition. For example, a
            ' process with a type-1 value of 10 and a type-2 value of 5 gives ValorDesconto 10 and
            ' ValorAcrescimo 5. ISNULL turns a sum over only null values into 0. CROSS APPLY with
            ' TOP 1 keeps only processes that have at least one ItemProcSI line planned in
            ' mesFechamento. It adds at most one row per AcrescDesc_Proc row, so the sums are not
            ' multiplied by the number of item lines.
            Return $"SELECT ISNULL(SUM(CASE WHEN Tipo_Acd = 1 THEN Valor_Acd ELSE 0 END), 0) AS ValorDesconto,
	                        ISNULL(SUM(CASE WHEN Tipo_Acd <> 1 THEN Valor_Acd ELSE 0 END), 0) AS ValorAcrescimo, Empresa_Acd, Obra_Acd, NumProc_acd
                       FROM AcrescDesc_Proc 
                   CROSS APPLY( SELECT TOP 1 Empresa_itsi
                                  FROM ItemProcSI
                                 WHERE ItemProcSI.Empresa_itsi = AcrescDesc_Proc.Empresa_acd
                                   AND ItemProcSI.Obra_itsi = AcrescDesc_Proc.Obra_acd
                                   AND ItemProcSI.NumProc_itsi = AcrescDesc_Proc.NumProc_acd
                                   AND ItemProcSI.PLMes_itsi = '{mesFechamento.ToString("MM/dd/yyyy")}') AS ItemProcSI
                      WHERE Obra_Acd = '{Replace(obra, "'", "''")}'
                        AND Empresa_Acd = {empresa}
                   GROUP BY Empresa_Acd, Obra_Acd, AcrescDesc_Proc.NumProc_acd"

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads service tracking rows for the company, work and month through
    ''' RetornarConsultaAcompanhamentos, then projects them with the overload taking AcServico.
    ''' </summary>
    Private Sub MontarListaAcompServico(empresa As Int16, obra As String, mes As Date)
        Dim acServico As New AcServico
        Try
            acServico.loadDefaultView(RetornarConsultaAcompanhamentos(empresa, obra, mes))

            MontarListaAcompServico(acServico)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub MontarListaAcompServico(acServico As AcServico)
        Try
            ' Replaces _listaAcompanhamentos with one AcServicoInfo per row. The result must
            ' provide the key columns and qtde_acs.
            Me._listaAcompanhamentos = (From item In acServico.GetDataSet.Tables(0)
                                        Select New AcServicoInfo With
                                      {
                                      .Empresa_acs = item("Empresa_acs"),
                                      .Obra_acs = item("Obra_acs"),
                                      .Prod_acs = item("Prod_acs"),
                                      .Contrato_acs = item("Contrato_acs"),
                                      .Item_acs = item("Item_acs"),
                                      .Serv_acs = item("Serv_acs"),
                                      .Qtde_acs = item("qtde_acs")}).ToList
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna os serviços quantificados do Planejamento 
    ''' </summary>
    Private Sub MontarListaServicos(plan As Planejamento)
        Try

            Dim strSelect As New StringBuilder
            Dim planServ As New PlanServ

            ' All filters are equalities on the full planning key plus one month, so at most the
            ' rows of a single service in a single month are read. Item and Servico are
            ' interpolated without the empty checks the other loaders use. The month literal here
            ' is built from MesDate in MM/dd/yyyy form.
            strSelect.Append($"SELECT Empresa_pls, Obra_pls, Prod_pls, Contrato_pls, Item_pls, Serv_pls, Mes_pls, qdade_pls 
                         FROM PlanServ 
                         WHERE Empresa_pls = {plan.Empresa} 
                           AND Obra_pls = '{Replace(plan.Obra, "'", "''")}' 
                           AND Prod_pls = {plan.Produto}
                           AND Contrato_pls = {plan.Contrato} 
                           AND Item_pls = '{Replace(plan.Item, "'", "''")}' 
                           AND Serv_pls = '{Replace(plan.Servico, "'", "''")}'
                           AND Mes_pls = '{plan.MesDate.ToString("MM/dd/yyyy")}'")

            planServ.loadDefaultView(strSelect.ToString)
            MontarListaServicos(planServ)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
