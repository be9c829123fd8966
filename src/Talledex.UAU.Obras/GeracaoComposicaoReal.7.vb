' Builds in-memory lists of planned services, contract links, purchase-order quantities and
' payroll payments for one planning key (company, work, product, contract). Each query method
' writes SQL text from a Planejamento, adds an item-prefix, service and (where used) input filter
' only when those values are filled, and passes the text to a repository's loadDefaultView. It
' then calls a loader that maps the rows of the repository dataset's first table into info
' objects. Those objects go into the shared fields _listaServicos, _listaContratosInat and
' _listaPedidos. Each load builds a new list for the field, so an earlier result is replaced
' rather than extended. Every catch block rethrows the exception unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
#Region " Imports Auto-gerados "

Imports System.Text
Imports System.Linq

#End Region

Partial Public Class GeracaoComposicaoReal

#Region "Atributos"

#End Region

    ''' <summary>
    ''' Selects the planned-service rows for the planning key but skips any month that has a Volta
    ''' row for the same company and work. If Volta holds a row for a month M, every PlanServ row
    ''' with Mes_pls = M is left out. The result replaces _listaServicos through
    ''' MontarListaServicos.
    ''' </summary>
    Public Sub MontarListaServicosPraInativacao(plan As Planejamento)
        Dim strSQL As New StringBuilder
        Dim repPlanServ As New PlanServ
        Try

            ' Company, product and contract go into the SQL bare, so they must be numeric. The
            ' work code is put inside quotes with each single quote doubled, so a value such as
            ' O'B stays one string literal.
            strSQL.Append(String.Format("SELECT Empresa_pls, Obra_pls, Prod_pls, Contrato_pls, Item_pls, Serv_pls, Mes_pls, qdade_pls 
                         FROM PlanServ 
                         WHERE Empresa_pls = {0} AND Obra_pls = '{1}' 
                            AND Prod_pls = {2} AND Contrato_pls = {3}
                            AND NOT EXISTS(SELECT NULL
                                          FROM   Volta AS v
                                          WHERE  v.Empresa_vo = Empresa_pls
                                                  AND v.Obra_vo = Obra_pls
                                                  AND v.Mes_vo = Mes_pls) ",
                           plan.Empresa, Replace(plan.Obra, "'", "''"), plan.Produto, plan.Contrato))

            ' The item filter is a prefix match: item "01" also selects "0101" and "01.02". An
            ' empty or Nothing item or service adds no condition, which widens the selection to
            ' the whole contract.
            If Not String.IsNullOrEmpty(plan.Item) Then
                strSQL.AppendLine(String.Format(" AND Item_pls LIKE '{0}%' ", Replace(plan.Item, "'", "''")))
            End If
            If Not String.IsNullOrEmpty(plan.Servico) Then
                strSQL.AppendLine(String.Format(" AND Serv_pls = '{0}' ", Replace(plan.Servico, "'", "''")))
            End If

            ' The query text is handed to the repository, and MontarListaServicos reads the first
            ' table of its dataset.
            repPlanServ.loadDefaultView(strSQL.ToString)

            MontarListaServicos(repPlanServ)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same selection as MontarListaServicosPraInativacao, except that there is no Volta exclusion
    ''' here, so months that have a Volta row are kept.
    ''' </summary>
    Private Sub MontarListaServicosTransfCusto(plan As Planejamento)
        Try
            Dim strSQL As New StringBuilder
            Dim repPlanServ As New PlanServ

            strSQL.Append(String.Format("SELECT Empresa_pls, Obra_pls, Prod_pls, Contrato_pls, Item_pls, Serv_pls, Mes_pls, qdade_pls 
                         FROM PlanServ 
                         WHERE Empresa_pls = {0} AND Obra_pls = '{1}' 
                            AND Prod_pls = {2} AND Contrato_pls = {3} ",
                           plan.Empresa, Replace(plan.Obra, "'", "''"), plan.Produto, plan.Contrato))

            If Not String.IsNullOrEmpty(plan.Item) Then
                strSQL.AppendLine(String.Format(" AND Item_pls LIKE '{0}%' ", Replace(plan.Item, "'", "''")))
            End If
            If Not String.IsNullOrEmpty(plan.Servico) Then
                strSQL.AppendLine(String.Format(" AND Serv_pls = '{0}' ", Replace(plan.Servico, "'", "''")))
            End If

            repPlanServ.loadDefaultView(strSQL.ToString)

            MontarListaServicos(repPlanServ)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps each dataset row to a PlanServInfo. Only Empresa_pls (CShort) and Mes_pls (CDate) are
    ''' converted explicitly, and the other columns are assigned as returned and left to the
    ''' property types. A DBNull in either converted column makes the conversion throw, and no list
    ''' is assigned.
    ''' </summary>
    Private Sub MontarListaServicos(Servico As PlanServ)
        _listaServicos = Servico.GetDataSet.Tables(0).AsEnumerable.Select(Function(serv)
                                                                              Return New PlanServInfo With {
                                                                                .Empresa_pls = CShort(serv("Empresa_pls")),
                                                                                .Obra_pls = serv("Obra_pls"),
                                                                                .Prod_pls = serv("Prod_pls"),
                                                                                .Contrato_pls = serv("Contrato_pls"),
                                                                                .Item_pls = serv("Item_pls"),
                                                                                .Serv_pls = serv("Serv_pls"),
                                                                                .Mes_pls = CDate(serv("Mes_pls")),
                                                                                .Qdade_pls = serv("qdade_pls")
                                                                            }
                                                                          End Function).ToList
    End Sub

    ''' <summary>
    ''' Overload for rows already held as DadosPlanServ. It copies field by field into a fresh list,
    ''' so an empty input leaves _listaServicos as an empty list, not Nothing. A Nothing input fails
    ''' in the For Each.
    ''' </summary>
    Private Sub MontarListaServicos(listaPlanServ As List(Of DadosPlanServ))
        _listaServicos = New List(Of PlanServInfo)

        For Each servico As DadosPlanServ In listaPlanServ
            _listaServicos.Add(New PlanServInfo With {
                .Empresa_pls = servico.Empresa_pls,
                .Obra_pls = servico.Obra_pls,
                .Prod_pls = servico.Prod_pls,
                .Contrato_pls = servico.Contrato_pls,
                .Item_pls = servico.Item_pls,
                .Serv_pls = servico.Serv_pls,
                .Mes_pls = servico.Mes_pls,
                .Qdade_pls = servico.Qdade_pls
            })
        Next
    End Sub

    ''' <summary>
    ''' Totals ValorVinc_ContPl and ValorAprov_ContPl per company, work, product, contract, item,
    ''' service and input, and passes the result to CarregarListaContrato. For example, two rows for
    ''' the same item, service and input with linked values 100 and 50 come back as one row with
    ''' 150. Unlike the service queries, this one can also be narrowed by input.
    ''' </summary>
    Private Sub MontarListaContratos(plan As Planejamento)
        Try
            Dim strSQL As New StringBuilder
            Dim repCont As New ContratoPl

            strSQL.Append(String.Format("SELECT Empresa_ContPl, Obra_ContPl, Produto_ContPl, Contrato_ContPl, Item_ContPl, Serv_ContPl, Ins_ContPl, 
	                        SUM(ValorVinc_ContPl) AS ValorVinc_ContPl, SUM(ValorAprov_ContPl) AS ValorAprov_ContPl
                         FROM ContratoPl 
                         WHERE Empresa_ContPl = {0} AND Obra_ContPl = '{1}' 
                            AND Produto_ContPl = {2} AND Contrato_ContPl = {3} ",
                           plan.Empresa, Replace(plan.Obra, "'", "''"), plan.Produto, plan.Contrato))

            ' The optional filters extend the WHERE clause, so they have to be appended before the
            ' GROUP BY added below.
            If Not String.IsNullOrEmpty(plan.Item) Then
                strSQL.Append(String.Format(" AND Item_ContPl LIKE '{0}%'", Replace(plan.Item, "'", "''")))
            End If
            If Not String.IsNullOrEmpty(plan.Servico) Then
                strSQL.Append(String.Format(" AND Serv_ContPl = '{0}'", Replace(plan.Servico, "'", "''")))
            End If
            If Not String.IsNullOrEmpty(plan.Insumo) Then
                strSQL.Append(String.Format(" AND Ins_ContPl = '{0}'", Replace(plan.Insumo, "'", "''")))
            End If
            ' The grouping columns match the non-aggregated SELECT columns exactly. Adding a
            ' column to the SELECT needs the same column here, or the query fails.
            strSQL.Append(" GROUP BY Empresa_ContPl, Obra_ContPl, Produto_ContPl, Contrato_ContPl, Item_ContPl, Serv_ContPl, Ins_ContPl ")

            repCont.loadDefaultView(strSQL.ToString)

            Me.CarregarListaContrato(repCont)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills _listaContratosInat from the grouped rows. Only ValorAprov_ContPl goes through Dbl,
    ''' and the other columns are assigned as returned.
    ''' </summary>
    Private Sub CarregarListaContrato(repCont As ContratoPl)
        Try
            _listaContratosInat = repCont.GetDataSet.Tables(0).AsEnumerable.Select(Function(cont)
                                                                                       Return New ContratoPlInfo With {
                                                                                .Empresa_ContPl = cont("Empresa_ContPl"),
                                                                                .Obra_ContPl = cont("Obra_ContPl"),
                                                                                .Produto_ContPl = cont("Produto_ContPl"),
                                                                                .Contrato_ContPl = cont("Contrato_ContPl"),
                                                                                .Item_ContPl = cont("Item_ContPl"),
                                                                                .Serv_ContPl = cont("Serv_ContPl"),
                                                                                .Ins_ContPl = cont("Ins_ContPl"),
                                                                                .ValorVinc_ContPl = cont("ValorVinc_ContPl"),
                                                                                .ValorAprov_ContPl = Dbl(cont("ValorAprov_ContPl"))
                                                                            }
                                                                                   End Function).ToList
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-level query over purchase-order items. The inner level joins each order item to
    ''' its input (Insumos) and to its quote line in ItensCot_temp by company, work, input, order
    ''' item and order number. It drops quote lines with stage 5 or marked as excluded, and drops
    ''' months that have a Volta row. The outer level gives one quantity per company, work, product,
    ''' contract, item, service, linked input and month, and CarregarListaPedidos then loads it.
    ''' </summary>
    Private Sub MontarListaPedidos(plan As Planejamento)
        Dim strSQLPedidos As String
        Dim repPed As New ItemPedSI
        Try

            ' ConversaoUnid is matched on the quote unit and the input's own unit. When a match
            ' exists, UnidPL_cu equals Unid_temp and the quantity is multiplied by Fator_cu, or by
            ' 1 if the factor is NULL. With no match UnidPL_cu is NULL, the comparison is not
            ' true, and the raw quantity is summed. For example, 10 units with factor 2 count as
            ' 20.
            strSQLPedidos = String.Format("SELECT Empresa_pedsi, Obra_pedsi, Produto_pedsi, Contrato_pedsi, Item_pedsi, Servico_pedsi, InsVinc_pedsi, PlMes_pedsi, 
                            (CASE WHEN UnidPL_cu = [Unid_temp] THEN SUM(Qtde_pedsi * COALESCE(Fator_cu, 1)) ELSE SUM(Qtde_pedsi) END) AS Qtde_pedsi
                         FROM ItemPedSI 
                            INNER JOIN Insumos WITH(NOLOCK)
                                ON  ItemPedSI.Empresa_PedSi = Insumos.Empresa_ins 
                                AND ItemPedSI.Obra_PedSi = Insumos.Obra_ins 
                                AND ItemPedSI.InsVinc_PedSi = Insumos.Cod_ins
	                        INNER JOIN ItensCot_temp ON ItensCot_temp.Empresa_temp = ItemPedSI.Empresa_pedsi AND ItensCot_temp.Obra_temp = ItemPedSI.Obra_pedsi 
		                        AND ItensCot_temp.Insumo_temp = ItemPedSI.Insumo_pedsi AND ItensCot_temp.ItemPed_Temp = ItemPedSI.ItemPed_pedsi 
		                        AND ItensCot_temp.NumPedido_temp = ItemPedSI.NumPedido_pedsi
	                        LEFT OUTER JOIN ConversaoUnid 
                                ON  ItensCot_temp.Unid_temp = ConversaoUnid.UnidPL_cu 
                                AND Insumos.Unid_ins = ConversaoUnid.UnidConvertida_cu
                         WHERE Empresa_pedsi = {0} AND Obra_pedsi = '{1}' AND Produto_pedsi = {2} 
                            AND Contrato_pedsi = {3} AND Estagio_temp <> 5 AND Excluido_temp = 0
	                        AND NOT EXISTS(SELECT NULL
                                           FROM   Volta AS v
                                           WHERE  v.Empresa_vo = Empresa_pedsi
                                                AND v.Obra_vo = Obra_pedsi
                                                AND v.Mes_vo = PlMes_pedsi) ",
                                           plan.Empresa, Replace(plan.Obra, "'", "''"), plan.Produto, plan.Contrato)

            ' Like the other filters, these are appended to the inner query ahead of its GROUP BY,
            ' because the outer wrapper is added only afterwards.
            If Not String.IsNullOrEmpty(plan.Item) Then
                strSQLPedidos += String.Format(" AND Item_pedsi LIKE '{0}%'", Replace(plan.Item, "'", "''"))
            End If
            If Not String.IsNullOrEmpty(plan.Servico) Then
                strSQLPedidos += String.Format(" AND Servico_pedsi = '{0}'", Replace(plan.Servico, "'", "''"))
            End If
            If Not String.IsNullOrEmpty(plan.Insumo) Then
                strSQLPedidos += String.Format(" AND InsVinc_pedsi = '{0}'", Replace(plan.Insumo, "'", "''"))
            End If

            ' Unid_temp and UnidPL_cu must be grouped because the CASE reads them. As a result,
            ' one key can produce several inner rows, one per unit combination.
            strSQLPedidos += " GROUP BY Empresa_pedsi, Obra_pedsi, Produto_pedsi, Contrato_pedsi, Item_pedsi, Servico_pedsi, InsVinc_pedsi, PlMes_pedsi, ItensCot_temp.Unid_temp, ConversaoUnid.UnidPL_cu "

            ' The wrapper adds the per-unit rows back into one row per key. For example, 20
            ' converted units plus 5 unconverted ones become 25.
            strSQLPedidos = String.Format("SELECT Empresa_pedsi, Obra_pedsi, Produto_pedsi, Contrato_pedsi, Item_pedsi, Servico_pedsi, InsVinc_pedsi, PlMes_pedsi, SUM(qtde_pedsi) qtde_pedsi
                    FROM ({0}) ItemPedSI
                    GROUP BY Empresa_pedsi, Obra_pedsi, Produto_pedsi, Contrato_pedsi, Item_pedsi, Servico_pedsi, InsVinc_pedsi, PlMes_pedsi",
                          strSQLPedidos)

            repPed.loadDefaultView(strSQLPedidos)

            Me.CarregarListaPedidos(repPed)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills _listaPedidos. It rounds each quantity to the number of decimal places stored under
    ''' the general configuration key WQtdeCasasDec.
    ''' </summary>
    Private Sub CarregarListaPedidos(repPed As ItemPedSI)
        Try
            Dim resto As Integer = 0
            Dim gcu As New GerConfiguracoesUAU
            ' The configured value is read once per load and narrowed to an Integer. Math.Round
            ' accepts only 0 to 15 digits and throws for any other setting.
            resto = Dbl(CType(gcu.ConsultarConfigGeraisPorChave("ConfGeral", "WQtdeCasasDec"), _ConfigGerais).Valor_cfg)

            ' Text keys are right-padded with spaces to fixed widths (work 10, item 8, service and
            ' input 15), so work "A1" becomes "A1" plus eight spaces. PadRight never shortens a
            ' longer value.
            _listaPedidos = repPed.GetDataSet.Tables(0).AsEnumerable.Select(Function(ped)
                                                                                ' Math.Round with digits rounds half to even. With 2
                                                                                ' places, 1.234 becomes 1.23 and 1.235 becomes 1.24,
                                                                                ' while 0.125 becomes 0.12.
                                                                                Return New ItemPedSIInfo With {
                                                                            .Empresa_pedsi = CInt(ped("Empresa_pedsi")),
                                                                            .Obra_pedsi = CStr(ped("Obra_pedsi")).PadRight(10, " "),
                                                                            .Produto_pedsi = CInt(ped("Produto_pedsi")),
                                                                            .Contrato_pedsi = CInt(ped("Contrato_pedsi")),
                                                                            .Item_pedsi = CStr(ped("Item_pedsi")).PadRight(8, " "),
                                                                            .Servico_pedsi = CStr(ped("Servico_pedsi")).PadRight(15, " "),
                                                                            .InsVinc_pedsi = CStr(ped("InsVinc_pedsi")).PadRight(15, " "),
                                                                            .PlMes_pedsi = CDate(ped("PlMes_pedsi")),
                                                                            .Qtde_pedsi = Math.Round(Dbl(ped("Qtde_pedsi")), resto)
                                                                        }
                                                                            End Function).ToList

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region " Funções Pagas "

#Region " Todas as Empresas "

    ''' <summary>
    ''' Maps the payroll payment rows that ConsultarAprovacoesRealizadasFolha returns for one
    ''' company, work and month into AprovacaoRealizada objects. Unlike the inactive variant below,
    ''' MesPL is not filled.
    ''' </summary>
    Private Function MontarListaAprovacoesRealizadasFolha(empresa As Short, obra As String, mes As Date) As List(Of AprovacaoRealizada)
        Try
            Return ConsultarAprovacoesRealizadasFolha(empresa, obra, mes).GetDataSet.Tables(0).AsEnumerable.Select(Function(item)
                                                                                                                       Return New AprovacaoRealizada With {
                                                                                                    .Empresa = CShort(item("Empresa_des")),
                                                                                                    .Obra = CStr(item("Obra_des")),
                                                                                                    .Produto = CInt(item("ProdutoPl_des")),
                                                                                                    .Contrato = CInt(item("ContratoPl_des")),
                                                                                                    .Servico = CStr(item("CompPl_des")),
                                                                                                    .InsumoPL = CStr(item("InsumoPl_des")),
                                                                                                    .Item = CStr(item("ItemPl_des")),
                                                                                                    .VLPagar = CDbl(item("VlPagar")),
                                                                                                    .TipoProcesso = CByte(item("TipoProc_des")),
                                                                                                    .NumProcesso = CInt(item("NumProc_des")),
                                                                                                    .Encargo = CBool(item("Encargo_Ins")),
                                                                                                    .ProducaoDeEquipe = CDbl(item("ProdEq_plt")),
                                                                                                    .PrecoItsi = CDbl(item("Preco_itsi")),
                                                                                                    .G1G2 = CByte(item("G1G2_ins")),
                                                                                                    .TipoInsumo = CByte(item("TipoIns_des"))
                                                                                                                           }
                                                                                                                   End Function).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gets the query text for one composition input from
    ''' RetornarConsultaAprovacoesRealizadasFolhaInativa and loads it into a Dados_Proc. It maps the
    ''' same columns as MontarListaAprovacoesRealizadasFolha, plus the planning month PlMes_Des into
    ''' MesPL.
    ''' </summary>
    Private Function MontarListaAprovacoesRealizadaFolhaInativa(insumo As CompInsInfo) As List(Of AprovacaoRealizada)
        Try
            Dim ClDadosProc As New Dados_Proc
            Dim sSqlConsulta = RetornarConsultaAprovacoesRealizadasFolhaInativa(insumo)
            ClDadosProc.loadDefaultView(sSqlConsulta)

            ' Each column goes through a direct conversion, so its name must be present in the
            ' returned rows exactly as written. The same holds for a non-null value wherever
            ' CShort, CDate, CDbl, CByte or CBool is applied.
            Return ClDadosProc.GetDataSet.Tables(0).AsEnumerable.Select(Function(item)
                                                                            Return New AprovacaoRealizada With {
                                                                                                    .Empresa = CShort(item("Empresa_des")),
                                                                                                    .Obra = CStr(item("Obra_des")),
                                                                                                    .Produto = CInt(item("ProdutoPl_des")),
                                                                                                    .Contrato = CInt(item("ContratoPl_des")),
                                                                                                    .Servico = CStr(item("CompPl_des")),
                                                                                                    .InsumoPL = CStr(item("InsumoPl_des")),
                                                                                                    .Item = CStr(item("ItemPl_des")),
                                                                                                    .MesPL = CDate(item("PlMes_Des")),
                                                                                                    .VLPagar = CDbl(item("VlPagar")),
                                                                                                    .TipoProcesso = CByte(item("TipoProc_des")),
                                                                                                    .NumProcesso = CInt(item("NumProc_des")),
                                                                                                    .Encargo = CBool(item("Encargo_Ins")),
                                                                                                    .ProducaoDeEquipe = CDbl(item("ProdEq_plt")),
                                                                                                    .PrecoItsi = CDbl(item("Preco_itsi")),
                                                                                                    .G1G2 = CByte(item("G1G2_ins")),
                                                                                                    .TipoInsumo = CByte(item("TipoIns_des"))
                                                                                                                           }
                                                                        End Function).ToList

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, without running it, the payroll payment query for one company, work and month. It
    ''' totals TotalLiq_des as VlPagar per process and planning link, restricted to inputs with
    ''' Tipo_ins = 1. For each row it adds the input's charge flag and G1G2, the highest item price
    ''' for the input in that month, and the team production from PlanTotal. Rows are ordered by
    ''' input, product, contract, service and item.
    ''' </summary>
    Private Function RetornarConsultaAprovacoesRealizadasFolha(empresa As Short, obra As String, mes As Date) As String
        Try
            ' The process subquery is reduced with DISTINCT to one row per company, work and
            ' process. A process listed twice would otherwise join every disbursement twice and
            ' double its VlPagar. For the same reason, IPS collapses item prices to one MAX per
            ' company, work, input and month, so the left join adds at most one row per
            ' disbursement.
            Dim strSql As String = String.Format("SELECT Empresa_des, Obra_des, ProdutoPl_des, ContratoPl_des, CompPl_des, InsumoPl_des, ItemPl_des, TipoProc_des, NumProc_des, TipoIns_des, 
                           Encargo_Ins, CAST(SUM(TotalLiq_des) AS NUMERIC(38, 14)) as VlPagar, CAST(ips.Preco_itsi AS NUMERIC(38, 14)) AS Preco_itsi, pt.ProdEq_plt, Insumos.G1G2_ins
                    FROM (SELECT DISTINCT empresa_proc, obra_proc, num_proc FROM({0}) AS tab) AS TAB
                    INNER JOIN VwDesembolso 
                    ON empresa_proc = Empresa_des 
                    AND obra_proc = Obra_des 
                    AND num_proc = NumProc_des 
                    INNER JOIN Insumos 
                    ON Empresa_des = Empresa_ins 
                    AND Obra_des = Obra_ins 
                    AND InsumoPl_des = Cod_ins 
                    LEFT JOIN (SELECT ItemProcSI.Empresa_itsi,ItemProcSI.Obra_itsi, InsumoPL_itsi, PLMes_itsi, MAX(Preco_itsi) AS Preco_itsi
                                 FROM ItemProcSI
                             GROUP BY ItemProcSI.Empresa_itsi,ItemProcSI.Obra_itsi, InsumoPL_itsi, PLMes_itsi) AS IPS
                                   ON ips.Empresa_itsi = VwDesembolso.Empresa_Des
                                  AND ips.Obra_itsi = VwDesembolso.Obra_Des
                                  AND ips.PLMes_itsi = VwDesembolso.PlMes_Des
                                  AND ips.InsumoPL_itsi = VwDesembolso.InsumoPl_Des
                    OUTER APPLY (SELECT ProdEq_plt 
			                     FROM PlanTotal 
			                     WHERE Empresa_plt = VwDesembolso.Empresa_Des
			                     AND Obra_plt = VwDesembolso.Obra_Des
			                     AND Prod_plt = VwDesembolso.ProdutoPl_Des
			                     AND Contrato_plt = VwDesembolso.ContratoPl_Des
			                     AND Serv_plt = VwDesembolso.CompPl_Des
			                     AND Item_plt = VwDesembolso.ItemPl_Des) pt
                    WHERE Tipo_ins = 1 
                    AND PlMes_Des =  '{1}' 
                    AND Obra_des = '{2}'
                    AND Empresa_des =  {3}
                    GROUP BY Empresa_des, Obra_des, ProdutoPl_des, ContratoPl_des, CompPl_des, InsumoPl_des, ItemPl_des, TipoProc_des, 
                             NumProc_des, TipoIns_des, Encargo_Ins, ips.Preco_itsi, pt.ProdEq_plt, Insumos.G1G2_ins
                    ORDER BY InsumoPl_des, ProdutoPl_des, ContratoPl_des, CompPl_des, ItemPl_des ",
            RetornarSQLProcessos(empresa, obra),
            mes.ToString("MM/dd/yyyy"),
            Replace(obra, "'", "''"), empresa)

            ' The month is written month first, then day, then four-digit year. The work code is
            ' quote-doubled like the other query builders, and the company is inserted unquoted.
            Return strSql
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
