' Gathers quotation data for purchasing and service quotations. It reads confirmed simulated
' prices, loads planning budget into the order temp tables, and records or removes a user's
' approval of a simulation. It also sums service quantities linked to quotation items, and builds
' the SQL text that the analysis screens run. Each method creates its own query objects, so the
' methods share no state. The two linked-quantity queries only count order items that already have
' rows in ItensCot_temp, so those rows must be filled before they are called.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp.AtualizacaoAutomatica
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.MetaData
Imports UAUADODB
Partial Public Class GerCotacao
    ''' <summary>
    ''' Filters ItensSimuladosConf on company, site, quotation and input, all combined with AND, and
    ''' reads only Preco_simc. It returns 0 when no row matches, so a caller cannot tell a missing
    ''' row from a stored price of zero.
    ''' </summary>
    Public Function ConsultarPrecoEmFechamentoCompra(Empresa As Integer, Obra As String, Cotacao As Integer, Insumo As String) As Double
        Try
            Dim objISC As New ItensSimuladosConf
            With objISC
                .Query.AddResultColumn(ItensSimuladosConfMetadata.ColumnNames.Preco_simc)
                .Where.Empresa_Simc.Value = Empresa
                .Where.Empresa_Simc.Operator = WhereParameter.Operand.Igual
                .Where.Obra_Simc.Value = Obra
                .Where.Obra_Simc.Operator = WhereParameter.Operand.Igual
                .Where.Cotacao_simc.Value = Cotacao
                .Where.Cotacao_simc.Operator = WhereParameter.Operand.Igual
                .Where.CodIns_Simc.Value = Insumo
                .Where.CodIns_Simc.Operator = WhereParameter.Operand.Igual
                ' The "AND" argument joins the four Where conditions, so a row must match company,
                ' site, quotation and input together.
                .Query.Load("AND")
            End With
            ' Only the current (first) row of the view is read. No ordering is requested, so if
            ' several rows match, which price is returned depends on the order the database
            ' returns them in.
            If objISC.DefaultView.RecordCount > 0 Then
                ' CDbl converts the field value directly. A database null in Preco_simc is not
                ' turned into 0 here; the conversion raises an exception, and that exception
                ' propagates.
                Return CDbl(objISC.DefaultView.Fields(ItensSimuladosConfMetadata.ColumnNames.Preco_simc).Value)
            End If
            Return 0
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so the Try
            ' block adds no handling of its own.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs in two steps whose order matters. It first asks for the site's planning-usage type,
    ''' then queries budget already committed in orders and quotations for the given planning
    ''' coordinates, and finally passes that table to the order temp-table insert. The literal 1
    ''' used in both calls selects the same mode in each.
    ''' </summary>
    Public Sub BuscarPedidosCotacoesVinculadosASi(Empresa As Integer, Obra As String, ProdutoPl As Integer, ContratoPl As Integer, ItemPl As String, ServicoPl As String, InsumoPl As String, MesPl As String)
        Try
            Dim objObr As New GerObras
            Dim objPed As New GerPedidos
            Dim objAtualizacao As New GerAtualizacaoAutomatica
            Dim drDadosObra As New DataTable
            Dim drDadosGrig As New Recordset
            ' The returned type becomes the second argument of ConsultarVerbaEmPedidoECotacao. The
            ' budget query therefore depends on how this site is configured for planning.
            Dim tipoUtilizarEmpresa As Integer = objObr.ConsultarTipoUtilizacaoPlanejamentoObra(2,
                                                                                              Empresa,
                                                                                              Obra)
            ' Replaces the empty DataTable created above. Only this result reaches
            ' InserirValoresNasTemporariasDePedidos.
            drDadosObra = ConsultarVerbaEmPedidoECotacao(1, tipoUtilizarEmpresa, Empresa, Obra, ProdutoPl, ContratoPl, ItemPl, ServicoPl, InsumoPl, MesPl)
            'Insere as informações na tabela temporária
            objPed.InserirValoresNasTemporariasDePedidos(1, drDadosObra)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns the loaded entity rather than a value, so the caller walks its rows. There is one
    ''' row per recorded approval of this simulation and quotation, ordered by approval date so the
    ''' earliest approval comes first.
    ''' </summary>
    Public Function ConsultarAprovacaoSimulacaoCot(Empresa As Integer, NumeroSimulacao As Integer, NumeroCotacao As Integer) As AprovacaoSimulacao
        Try
            Dim AprovacaoSimulacao As New AprovacaoSimulacao
            With AprovacaoSimulacao
                ' A constant 1 aliased Confirmacao appears on every returned row, so a caller can
                ' test for the presence of an approval without inspecting the other fields.
                .Query.AddResultColumn("1", "As Confirmacao")
                .Query.AddResultColumn("UsrAprov_apsim")
                .Query.AddResultColumn("DataAprov_apsim")
                .Query.AddResultColumn("CodDep_apsim")
                .Query.AddResultColumn("CodCargo_apsim")
                .Query.AddResultColumn("NumJusAprov_apsim")
                .Query.AddResultColumn("Num_apsim")
                ' Department and job-title descriptions both come from Descr_cad but live in
                ' different tables, so each gets its own alias to keep the two result columns
                ' apart.
                .Query.AddResultColumn("Departamentos.Descr_cad", "DescDepartamento")
                .Query.AddResultColumn("Cargos.Descr_cad", "DescCargo")
                ' Left joins keep approvals that have no department or job title. For those rows
                ' DescDepartamento and DescCargo come back null.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.LeftJoin)
                .Joins!Departamentos.CodDep_apsim.JoinColumn = "Cod_cad"
                .Joins.Add("Cargos", JoinParameter.enumJoinType.LeftJoin)
                .Joins!Cargos.CodCargo_apsim.JoinColumn = "Cod_cad"
                .Where.Empresa_apsim.Value = Empresa
                .Where.Empresa_apsim.Operator = WhereParameter.Operand.Igual
                .Where.NumSim_apsim.Value = NumeroSimulacao
                .Where.NumSim_apsim.Operator = WhereParameter.Operand.Igual
                .Where.NumCot_apsim.Value = NumeroCotacao
                .Where.NumCot_apsim.Operator = WhereParameter.Operand.Igual
                .Query.AddOrderBy("DataAprov_apsim", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return AprovacaoSimulacao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Treats TipoConsulta as a switch. A value of 0 inserts a new approval for the user; any other
    ''' value deletes that user's approvals for the simulation and quotation. The department,
    ''' job-title and justification arguments are used only when inserting.
    ''' </summary>
    Public Sub AtualizarAprovacaoSimulacaoCot(Empresa As Integer, Simulacao As Integer, Cotacao As Integer, Usuario As String, TipoConsulta As Byte, codDepartamento As String, codCargo As String, numJustAprovacao As Integer)
        Try
            Dim AprovacaoSimulacao As New AprovacaoSimulacao
            Dim objInfo As New AprovacaoSimulacaoInfo
            Dim AprovacaoSimulacaoAdo As New DtoDadosAprovacaoSimulacao
            objInfo.Empresa_apsim = Empresa
            objInfo.NumSim_apsim = Simulacao
            objInfo.NumCot_apsim = Cotacao
            objInfo.UsrAprov_apsim = Usuario
            If TipoConsulta = 0 Then
                ' The approval timestamp is taken from the application server clock at insert
                ' time, not from the caller.
                objInfo.DataAprov_apsim = DateTime.Now
                ' Empty codes and a justification number of 0 or less leave the matching fields
                ' unassigned on the insert object, instead of writing blanks or zero.
                If codDepartamento <> "" Then objInfo.CodDep_apsim = codDepartamento
                If codCargo <> "" Then objInfo.CodCargo_apsim = codCargo
                If numJustAprovacao > 0 Then objInfo.NumJusAprov_apsim = numJustAprovacao
                AprovacaoSimulacao.Insert(objInfo)
            Else
                ' The delete call takes quotation before simulation, which is the reverse of this
                ' method's parameter order. Keep this in mind when editing the arguments.
                AprovacaoSimulacaoAdo.ExcluirAprovacaoSimulacaoPorUsuario(Empresa, Cotacao, Simulacao, Usuario)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' For one input in a simple quotation, it sums the ordered quantity of linked services, with
    ''' one row per company, site, service, description and unit. For example, two order items of
    ''' the same service with quantities 3 and 5 give a single row with Qtde_pedsi = 8.
    ''' </summary>
    Public Function ConsultarVinculosItensCotacaoSimplesPorItemCotacao(codEmpresa As Integer, numCotacao As Integer, codItemCotacao As String) As ItemPedSI
        Try
            Dim objItemPedidoSI As New ItemPedSI
            Dim objItensCotacao As New ItensCot_temp
            With objItemPedidoSI
                .Query.AddResultColumn(ItemPedSIMetadata.ColumnNames.Empresa_pedsi)
                .Query.AddResultColumn(ItemPedSIMetadata.ColumnNames.Obra_pedsi)
                .Query.AddResultColumn(ItemPedSIMetadata.ColumnNames.Servico_pedsi)
                .Query.AddResultColumn(PlanTotalMetadata.ColumnNames.Descr_plt)
                .Query.AddResultColumn(PlanTotalMetadata.ColumnNames.Unid_plt)
                ' The sum is aliased with the original column name, so callers read Qtde_pedsi the
                ' same way whether or not it is aggregated.
                .Aggregate.Qtde_pedsi.Function = AggregateParameter.Func.Sum
                .Aggregate.Qtde_pedsi.Alias = ItemPedSIMetadata.ColumnNames.Qtde_pedsi
                ' The planning table is left joined, so services without a planning row still
                ' count. Their description and unit come back null and are grouped together.
                .Joins.Add(PlanTotalMetadata.TableName, JoinParameter.enumJoinType.LeftJoin)
                .Joins!PlanTotal.Empresa_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Empresa_plt
                .Joins!PlanTotal.Obra_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Obra_plt
                .Joins!PlanTotal.Produto_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Prod_plt
                .Joins!PlanTotal.Contrato_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Contrato_plt
                .Joins!PlanTotal.Item_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Item_plt
                .Joins!PlanTotal.Servico_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Serv_plt
                ' The inner join keeps only order items that have a row in ItensCot_temp matching
                ' company, site, input, order number and order item. Items missing from that table
                ' are not counted.
                .Joins.Add(ItensCot_tempMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins!ItensCot_temp.Empresa_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.Empresa_temp
                .Joins!ItensCot_temp.Obra_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.Obra_temp
                .Joins!ItensCot_temp.Insumo_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.Insumo_temp
                .Joins!ItensCot_temp.NumPedido_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.NumPedido_temp
                .Joins!ItensCot_temp.ItemPed_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.ItemPed_Temp
                .Where.Empresa_pedsi.Value = codEmpresa
                .Where.Insumo_pedsi.Value = codItemCotacao
                ' The quotation filter belongs to the ItensCot_temp table, so it is built on a
                ' separate ItensCot_temp object. It is then added to this query through
                ' AddWhereParemeter.
                With objItensCotacao
                    .Where.Cotacao_temp.Value = numCotacao
                End With
                .Query.AddWhereParemeter(objItensCotacao.Where.Cotacao_temp)
                ' Every non-aggregated result column is listed in the group-by, so the SQL stays
                ' valid while only Qtde_pedsi is summed.
                .Query.AddGroupBy(ItemPedSIMetadata.ColumnNames.Empresa_pedsi)
                .Query.AddGroupBy(ItemPedSIMetadata.ColumnNames.Obra_pedsi)
                .Query.AddGroupBy(ItemPedSIMetadata.ColumnNames.Servico_pedsi)
                .Query.AddGroupBy(PlanTotalMetadata.ColumnNames.Descr_plt)
                .Query.AddGroupBy(PlanTotalMetadata.ColumnNames.Unid_plt)
                .Query.Load("AND")
            End With
            Return objItemPedidoSI
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Works like the simple-quotation version but selects by grouped quotation number. It reaches
    ''' Cotacao through ItensCot_temp, so quantities from every quotation that shares the
    ''' NumCotG_cot value are summed together.
    ''' </summary>
    Public Function ConsultarVinculosItensCotacaoAgrupadaPorItemCotacao(numCotacaoAgrupada As Integer, codItemCotacao As String, Optional codEmpresa As Integer = 0) As ItemPedSI
        Try
            Dim objItemPedidoSI As New ItemPedSI
            Dim objCotacao As New Cotacao
            With objItemPedidoSI
                .Query.AddResultColumn(ItemPedSIMetadata.ColumnNames.Empresa_pedsi)
                .Query.AddResultColumn(ItemPedSIMetadata.ColumnNames.Obra_pedsi)
                .Query.AddResultColumn(ItemPedSIMetadata.ColumnNames.Servico_pedsi)
                .Query.AddResultColumn(PlanTotalMetadata.ColumnNames.Descr_plt)
                .Query.AddResultColumn(PlanTotalMetadata.ColumnNames.Unid_plt)
                .Aggregate.Qtde_pedsi.Function = AggregateParameter.Func.Sum
                .Aggregate.Qtde_pedsi.Alias = ItemPedSIMetadata.ColumnNames.Qtde_pedsi
                .Joins.Add(PlanTotalMetadata.TableName, JoinParameter.enumJoinType.LeftJoin)
                .Joins!PlanTotal.Empresa_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Empresa_plt
                .Joins!PlanTotal.Obra_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Obra_plt
                .Joins!PlanTotal.Produto_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Prod_plt
                .Joins!PlanTotal.Contrato_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Contrato_plt
                .Joins!PlanTotal.Item_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Item_plt
                .Joins!PlanTotal.Servico_pedsi.JoinColumn = PlanTotalMetadata.ColumnNames.Serv_plt
                .Joins.Add(ItensCot_tempMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                .Joins!ItensCot_temp.Empresa_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.Empresa_temp
                .Joins!ItensCot_temp.Obra_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.Obra_temp
                .Joins!ItensCot_temp.Insumo_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.Insumo_temp
                .Joins!ItensCot_temp.NumPedido_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.NumPedido_temp
                .Joins!ItensCot_temp.ItemPed_pedsi.JoinColumn = ItensCot_tempMetadata.ColumnNames.ItemPed_Temp
                .Joins.Add(CotacaoMetadata.TableName, JoinParameter.enumJoinType.InnerJoin)
                ' AddJoinCondition attaches Cotacao to the ItensCot_temp join rather than to
                ' ItemPedSI. It matches on company and on the temp row's quotation number against
                ' Num_cot.
                .Joins!Cotacao.AddJoinCondition(.Joins!ItensCot_temp, _ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Igual).JoinColumn = CotacaoMetadata.ColumnNames.Empresa_cot
                .Joins!Cotacao.AddJoinCondition(.Joins!ItensCot_temp, _ItensCot_temp.Parameters.Cotacao_temp, WhereParameter.Operand.Igual).JoinColumn = CotacaoMetadata.ColumnNames.Num_cot
                ' With the default codEmpresa of 0, or any value of 0 or less, no company filter
                ' is added. In that case the totals span every company in the quotation group.
                If codEmpresa > 0 Then .Where.Empresa_pedsi.Value = codEmpresa
                .Where.Insumo_pedsi.Value = codItemCotacao
                With objCotacao
                    .Where.NumCotG_cot.Value = numCotacaoAgrupada
                End With
                ' As in the simple version, the grouped-number filter sits on a separate Cotacao
                ' object and is attached to this query.
                .Query.AddWhereParemeter(objCotacao.Where.NumCotG_cot)
                .Query.AddGroupBy(ItemPedSIMetadata.ColumnNames.Empresa_pedsi)
                .Query.AddGroupBy(ItemPedSIMetadata.ColumnNames.Obra_pedsi)
                .Query.AddGroupBy(ItemPedSIMetadata.ColumnNames.Servico_pedsi)
                .Query.AddGroupBy(PlanTotalMetadata.ColumnNames.Descr_plt)
                .Query.AddGroupBy(PlanTotalMetadata.ColumnNames.Unid_plt)
                .Query.Load("AND")
            End With
            Return objItemPedidoSI
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Only builds and returns SQL text; it does not run it. The inner DISTINCT query DET collects
    ''' service quotation items together with their order links, planning, product, contract and
    ''' site data. The outer query adds order notes, order type, item notes and specification, then
    ''' sorts by company, site, item description and order number.
    ''' </summary>
    Public Function ConsultarItensServicoCotacaoAnalise(telaAnalise As String, empresaObra As String, cotacaoGeral As Boolean, cotacao As Integer, Optional simulacao As Integer = -1, Optional fornecedor As Integer = -1) As String
        Try
            Dim SQL As New StringBuilder
            ' empresaObra is handed to Fn_ListEmpObr with ',' as the separator. A Nothing value
            ' becomes an empty string, and single quotes are doubled so the text stays inside the
            ' SQL literal.
            SQL.Append(String.Format("SELECT DET.*,
                                Pedidos.ObsPedido_ped AS Obs_pedido,
                                ItensCotServ_temp.Obs_ServTemp AS Obs_item, Pedidos.Tipo_ped, ItensCotServ_temp. Especificacao_ServTemp AS Especificacao_temp
                           FROM (SELECT DISTINCT Empresas.codigo_emp AS Codigo_EmpTemp,
                                        Empresas.desc_emp  AS Desc_EmpTemp,
                                        Obras.Descr_obr,
                                        Obra_ServTemp AS Obra_temp,
                                        NumPedido_ServTemp AS NumPedido_temp,
                                        ItemPed_ServTemp AS ItemPed_temp,
                                        Cotacao_ServTemp AS Cotacao_temp,
                                        ItensCotServ_temp.Serv_ServTemp       AS ItemPed,
                                        COALESCE(Composicoes.Descr_comp, 'Registro não encontrado') AS Descr_Item,
                                        ItensCotServ_temp.Unid_ServTemp AS  Unid_temp,                 
                                        ItensCotServ_temp.QtdeCot_ServTemp       AS QtdeCot_temp,
                                        ItemPedSI.InsVinc_PedSi AS Insumo,
                                        Insumos.Descr_ins  AS [Descr_Insumo],
                                        Qtde_pedsi,
                                        Servico_pedsi,
                                        COALESCE(PlanTotal.Descr_plt, '') AS Descr_Serv,
                                        Item_pedsi,
                                        Produto_pedsi,
                                        CASE WHEN Produto_pedsi IS NOT NULL THEN ISNULL(PrdSrv.Descricao_psc, 'Indireto') ELSE '' END AS Descr_Prod,
                                        Contrato_plt,
                                        CASE WHEN Contrato_plt IS NOT NULL THEN ISNULL(Nome_pes, 'Indireto') ELSE '' END AS Desc_Cont,
                                        PLMes_pedsi,
                                        Insumos.G1G2_ins AS Tipo_Vinc,
                                        ISNULL(ItensCotServ_temp.Anexos_ServTemp, 0) AS Anexos,
                                        uf_obr,
                                        ISNULL(Desc_cid, cid_obr) AS Desc_cid
                                FROM ItensCotServ_temp
                                        LEFT JOIN ItemPedSI
                                            ON  ItensCotServ_temp.Empresa_ServTemp = ItemPedSI.Empresa_PedSi
                                            AND ItensCotServ_temp.Obra_ServTemp = ItemPedSI.Obra_PedSi
                                            AND ItensCotServ_temp.Serv_ServTemp = ItemPedSI.Insumo_PedSi
                                            AND ItensCotServ_temp.ItemPed_ServTemp = ItemPedSI.ItemPed_PedSi
                                            AND ItensCotServ_temp.NumPedido_ServTemp = ItemPedSI.NumPedido_PedSi
                                        LEFT JOIN Insumos
                                            ON  ItemPedSI.Empresa_PedSi = Insumos.Empresa_ins
                                            AND ItemPedSI.Obra_PedSi = Insumos.Obra_ins
                                            AND ItemPedSI.InsVinc_PedSi = Insumos.Cod_ins
                                        LEFT JOIN PlanTotal
                                            ON  ItemPedSi.Empresa_PedSi = PlanTotal.Empresa_plt
                                            AND ItemPedSi.Obra_PedSi = PlanTotal.Obra_plt
                                            AND ItemPedSi.Item_PedSi = PlanTotal.Item_plt
                                            AND ItemPedSi.Servico_PedSi = PlanTotal.Serv_plt
                                            AND ItemPedSi.Produto_PedSi = PlanTotal.Prod_plt
                                            AND ItemPedSi.Contrato_PedSi = PlanTotal.Contrato_plt
                                        LEFT JOIN Composicoes
                                            ON  Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp
                                        INNER JOIN Empresas
                                            ON  Empresas.Codigo_Emp = ItensCotServ_temp.Empresa_ServTemp
                                        INNER JOIN Obras
                                            ON  Obras.cod_obr = ItensCotServ_temp.Obra_ServTemp
                                            AND Obras.Empresa_obr = ItensCotServ_temp.Empresa_ServTemp
                                        LEFT JOIN Cidades on obras.NumCid_obr = cidades.Num_cid
                                        LEFT JOIN PlanProd
                                            ON  PlanProd.Empresa_ppl = PlanTotal.Empresa_plt
                                            AND PlanProd.Obra_ppl = PlanTotal.Obra_plt
                                            AND PlanProd.Contrato_ppl = PlanTotal.Contrato_plt
                                            AND PlanProd.Prod_ppl = PlanTotal.Prod_plt
                                        LEFT JOIN Pessoas
                                            ON  Pessoas.cod_pes = PlanProd.CodPes_ppl
                                        LEFT JOIN PrdSrv
                                            ON  PlanTotal.Prod_plt = PrdSrv.NumProd_psc
                                        LEFT JOIN Cotacao
                                            ON  Cotacao.Num_cot = ItensCotServ_temp.Cotacao_ServTemp
                                            AND Cotacao.Empresa_cot = ItensCotServ_temp.Empresa_ServTemp
                                        INNER JOIN (SELECT * FROM Fn_ListEmpObr('{0}', ',') )             AS EmpObra
                                            ON ItensCotServ_temp.Empresa_ServTemp = EmpObra.Empresa
                                           AND ItensCotServ_temp.Obra_ServTemp = EmpObra.Obra ", If(empresaObra, String.Empty).Replace("'", "''")))

            ' The screen name is compared in lower case. Simulation screens add Simulacoes as a
            ' left join. Closing and delivery-tracking screens add SimulacoesConf plus an inner
            ' join on ItensSimuladosConfServ, which keeps only services present in a confirmed
            ' simulation. Any other name adds neither join.
            Select Case telaAnalise.ToLower
                Case "frmsimulacot",
                 "frmsimulaconf"
                    SQL.AppendLine(" LEFT JOIN Simulacoes
                                           ON  Cotacao.Empresa_cot = Simulacoes.Empresa_Sml
                                           AND Cotacao.Num_cot = Simulacoes.Numcot_Sml")
                Case "frmfecharcotacao", "frmacompentreg", "frmacompentregantigo"
                    SQL.AppendLine(" LEFT JOIN SimulacoesConf 
                                            ON Cotacao.Empresa_cot = SimulacoesConf.Empresa_Smlc
                                           AND Cotacao.Num_cot = SimulacoesConf.Numcot_Smlc
                                    INNER JOIN ItensSimuladosConfServ
                                            ON ItensSimuladosConfServ.NumSimu_SimcServ = SimulacoesConf.Numero_Smlc
                                           AND ItensSimuladosConfServ.Cotacao_SimcServ = SimulacoesConf.Numcot_Smlc
                                           AND ItensSimuladosConfServ.Empresa_SimcServ = SimulacoesConf.Empresa_Smlc
                                           AND ItensSimuladosConfServ.Serv_SimcServ = ItensCotServ_temp.Serv_ServTemp ")
            End Select

            ' cotacaoGeral picks which quotation number is filtered. For example, cotacaoGeral =
            ' True with cotacao = 15 appends WHERE NumCotG_cot = 15, while False appends WHERE
            ' Num_cot = 15. Because the filter uses a column of the left-joined Cotacao, rows
            ' without a matching quotation drop out.
            SQL.AppendLine(String.Format("     WHERE  {0}  = {1} ", If(cotacaoGeral, " NumCotG_cot ", " Num_cot "), cotacao))

            ' The simulation filter is added only when simulacao is greater than 0, so the default
            ' of -1 skips it. It must use the same screen cases as the join block above, because
            ' it references Simulacoes or SimulacoesConf, which only those joins bring in.
            If simulacao > 0 Then
                Select Case telaAnalise.ToLower
                    Case "frmsimulacot",
                     "frmsimulaconf"
                        SQL.AppendLine(String.Format(" AND Simulacoes.Numero_Sml = {0} ", simulacao))
                    Case "frmfecharcotacao", "frmacompentreg", "frmacompentregantigo"
                        ' On the closing screens the supplier is filtered as well. fornecedor is
                        ' written into the SQL as given, including its default of -1.
                        SQL.AppendLine(String.Format(" AND SimulacoesConf.Numero_Smlc = {0} 
                                          AND ItensSimuladosConfServ.CodForn_SimcServ = {1} ", simulacao, fornecedor))

                End Select
            End If

            ' Closes DET and joins ItensCotServ_temp again by company, site, order and order item,
            ' which supplies the notes and specification selected at the top. Pedidos supplies the
            ' order note and the order type.
            SQL.AppendLine(")  AS DET
                            LEFT JOIN ItensCotServ_temp
								  ON  ItensCotServ_temp.Empresa_ServTemp = DET.Codigo_EmpTemp
							      AND ItensCotServ_temp.Obra_ServTemp = DET.Obra_temp
							      AND ItensCotServ_temp.NumPedido_ServTemp = DET.NumPedido_temp
							      AND ItensCotServ_temp.ItemPed_ServTemp = DET.ItemPed_temp
                            LEFT JOIN Pedidos
                                  ON  Pedidos.Empresa_ped = DET.Codigo_EmpTemp
                                  AND Pedidos.Obra_ped = DET.Obra_temp
                                  AND Pedidos.Cod_ped = DET.NumPedido_temp
                    ORDER BY DET.Codigo_EmpTemp,
                                DET.Obra_temp,
                                DET.Descr_Item,
                                DET.NumPedido_temp ")
            ' The caller receives plain SQL text with the numeric arguments already inlined. Any
            ' change to the column aliases here affects every screen that reads this result.
            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
