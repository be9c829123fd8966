' Builds SQL and loads data-access objects for material and service purchase order items and their
' approval rows, and reactivates order items tied to excluded simulated purchase items.
' MontarConsultaPedidoCompraAprovadoPorUsuarioEmpObr only returns SQL text for the caller to run,
' while the Consultar methods run their queries and return the loaded object. The order-list and
' contract-list queries pass their comma-separated input through MontarListaNumerica before it
' reaches the IN clause. ReativarItemCompraExcluidaOuReaproveitada walks the excluded simulated
' items, reactivates each linked order item, undoes any reused item and its approvals, then resets
' the simulated item and handles freight items.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.DataSourceResult
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.WhereClause
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.DAL.AggregateParameter
Imports Talledex.UAU.Comp.Aprovacao.Comum
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.ExtensionMethods

Partial Public Class GerItensPedidos


#Region "Métodos Inseridos"

#Region "Aprovações Pendentes"

    ''' <summary>
    ''' Returns, without running it, a query over material and service order items that the given
    ''' user has approved, limited to the company/works pairs in empresaObra, which is handed to
    ''' fn_ListEmpObr as a comma-separated list. Optional arguments left at their defaults
    ''' (numPedido 0, diasAprovacao -1, tipoPedido Material_Servico) add no filter. Every row
    ''' carries TipoDocumento '6 - Pedido de compra' and PosicaoDoAprovador 1.
    ''' </summary>
    Public Function MontarConsultaPedidoCompraAprovadoPorUsuarioEmpObr(ByVal usuario As String,
                                                          ByVal empresaObra As String,
                                                          Optional ByVal numPedido As Integer = 0,
                                                          Optional ByVal diasAprovacao As Integer = -1,
                                                          Optional tipoPedido As Aprovacao.Enumeradores.EnTipoPedido = Aprovacao.Enumeradores.EnTipoPedido.Material_Servico) As String

        Dim strSqlConsultaItem As String

        Dim strSql As New Text.StringBuilder

        Try

            ' Two branches are joined by UNION ALL: material items from ItensCot_temp matched to
            ' AprovacaoPedMat per item number, and service items from ItensCotServ_temp matched to
            ' AprovacaoPedServ by service code with no item number. Column names come from the
            ' first branch, so the service contract number appears as NumContServico_temp. Each
            ' branch keeps only confirmed items and approval rows of the given user, and its CROSS
            ' APPLY finds the first and last approval dates of the whole order. Both inputs have
            ' single quotes doubled so they stay inside their SQL literals, and each is passed
            ' twice, once per branch.
            strSql.Append(String.Format("SELECT * FROM ( SELECT 
                       ict.Anexos_temp            AS Anexos,
                       p.cod_ped,
                       p.Tipo_ped,
                       CASE 
                            WHEN Tipo_ped = 0   THEN '0 - Material regular'
                            WHEN Tipo_ped = 1   THEN '1 - Material adiant. contrato'
                            WHEN Tipo_ped = 3   THEN '3 - Patrimônio'
                            WHEN Tipo_ped = 4   THEN '4 - Material contrato'
                            WHEN Tipo_ped = 6   THEN '6 - Material emergencial'
                            WHEN Tipo_ped = 7   THEN '7 - Manutenção de patrimônio'
						          WHEN Tipo_ped = 9   THEN '9 - Material regularização'
							       WHEN Tipo_ped = 10  THEN '10 - Material complemento'
                       END                       AS DescTipoPed,
                       Insumo_temp                AS CodItem,
                       Descr_ins                  AS [DescItem],
                       QtdeCot_temp               AS [QtdeItem],
                       PrecoOrc_temp              AS [PrecoItem],
                       ROUND((QtdeCot_temp * PrecoOrc_temp), 2) AS [ValrTotalItem],
                       DtEntrega_temp             AS [DtPrevista],
                       DtEntrega_temp             AS [DtInicioServItem],
                       Empresa_temp               AS [EmpresaItem],
                       Empresas.Desc_emp AS [DescEmpresa],
                       Obra_temp                  AS [ObraItem],
                       Obras.descr_obr AS [DescObra],
                       '6 - Pedido de compra'     AS TipoDocumento,
                                         ItemPed_Temp               AS [NumItemPed],
                                         1 AS PosicaoDoAprovador,
                                         CASE 
	                                         WHEN ict.Confirmado_temp <> 1 THEN DATEDIFF(DAY, p.DtPedido_ped, GETDATE())
	                                         ELSE DATEDIFF(DAY, p.DtPedido_ped, TabAprovacoes.DtUltimaAprovacao)
                                         END [DiasTotais],
                                         DATEDIFF(DAY,TabAprovacoes.DtUltimaAprovacao, GETDATE()) As DiasAprovacao,
                                         NumContServico_temp
                FROM   ItensCot_temp              AS ict
                       INNER JOIN dbo.Pedidos     AS p
                            ON  p.Empresa_ped = ict.Empresa_temp
                            AND p.Obra_ped = ict.Obra_temp
                            AND p.cod_ped = ict.NumPedido_temp
                       INNER JOIN [InsumosGeral]  AS [InsumosGeral]
                            ON  ict.Insumo_temp = [InsumosGeral].[Cod_ins]
                       INNER JOIN (
                                SELECT *
                                FROM   fn_ListEmpObr('{0}', ',')
                            )                     AS EmpObr
                            ON  ict.Empresa_temp = empresa
                            AND ict.Obra_temp = obra
                       INNER JOIN Empresas
                            ON  Empresas.Codigo_emp = ict.Empresa_temp
                       INNER JOIN Obras           AS Obras
                            ON  ict.Empresa_temp = Obras.Empresa_obr
                            AND ict.Obra_temp = Obras.Cod_obr
                      INNER JOIN AprovacaoPedMat As AprovPedidos
							        ON ict.Empresa_temp = AprovPedidos.Empresa_ApPedM
						          AND ict.Obra_temp = AprovPedidos.Obra_ApPedM
						          AND ict.NumPedido_temp = AprovPedidos.NumPedido_ApPedM
						          AND ict.Insumo_temp = AprovPedidos.Insumo_ApPedM
                            AND ict.ItemPed_Temp = AprovPedidos.ItemPed_ApPedM
                                  CROSS APPLY (SELECT  MIN(DataAprov_ApPedM) As DtPrimeiraAprovacao,
											                   MAX(DataAprov_ApPedM) As DtUltimaAprovacao
					                                      FROM AprovacaoPedMat 
					                                          WHERE AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
						                                      AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                                                              AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped) As TabAprovacoes
                WHERE  ict.Confirmado_temp = 1
                       AND AprovPedidos.UsrAprov_ApPedM  = '{1}'
                       AND p.Tipo_ped <> 8
                UNION  ALL
                SELECT icst.Anexos_ServTemp    AS Anexos,
                       p.cod_ped,
                       Tipo_ped,
                        CASE 
                          
							       WHEN Tipo_ped = 2   THEN '2 - Serviço regular'
							       WHEN Tipo_ped = 11  THEN '11 - Serviço emergencial'
                            WHEN Tipo_ped = 12  THEN '12 - Serviço regularização'
                            WHEN Tipo_ped = 13  THEN '13 - Serviço complemento'  
                            WHEN Tipo_ped = 15  THEN '15 - Serviço adiant. contrato'
                            WHEN Tipo_ped = 16  THEN '16 - Serviço contrato'
                        END                        AS DescTipoPed,
                       Serv_ServTemp           AS CodItem,
                       COALESCE(descr_comp, 'Serviço Excluido') AS DescItem,
                       QtdeCot_ServTemp        AS [QtdeItem],
                       PrecoOrc_ServTemp       AS [PrecoItem],
                       ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2) AS [ValrTotalItem],
                       DtInicio_ServTemp       AS [DtPrevista],
                       DtInicio_ServTemp       AS [DtInicioServItem],
                       Empresa_ServTemp        AS [EmpresaItem],
                       Empresas.Desc_emp AS [DescEmpresa],
                       Obra_ServTemp           AS [ObraItem],
                       Obras.descr_obr AS [DescObra],
                       '6 - Pedido de compra'  AS TipoDocumento,
                                         ItemPed_ServTemp        AS [NumItemPed],
                                         1 AS PosicaoDoAprovador,
                                         CASE 
	                                         WHEN icst.Confirmado_ServTemp <> 1 THEN DATEDIFF(DAY, p.DtPedido_ped, GETDATE())
	                                         ELSE DATEDIFF(DAY, p.DtPedido_ped, TabAprovacoes.DtUltimaAprovacao)
                                         END [DiasTotais],
                                         DATEDIFF(DAY,TabAprovacoes.DtUltimaAprovacao, GETDATE()) As DiasAprovacao,
                                         Contrato_ServTemp
                FROM   ItensCotServ_temp       AS icst
                       INNER JOIN dbo.Pedidos  AS p
                            ON  p.Empresa_ped = icst.Empresa_ServTemp
                            AND p.Obra_ped = icst.Obra_ServTemp
                            AND p.cod_ped = icst.NumPedido_ServTemp
                       LEFT JOIN Composicoes   AS Composicoes
                            ON  icst.Serv_ServTemp = Composicoes.Cod_comp
                       INNER JOIN (
                                SELECT *
                                FROM   fn_ListEmpObr('{2}', ',')
                            )                  AS EmpObr
                            ON  icst.Empresa_ServTemp = empresa
                            AND icst.Obra_ServTemp = obra
                       INNER JOIN Empresas
                            ON  Empresas.Codigo_emp = icst.Empresa_ServTemp
                       INNER JOIN Obras        AS Obras
                            ON  icst.Empresa_ServTemp = Obras.Empresa_obr
                            AND icst.Obra_ServTemp = Obras.Cod_obr
                       INNER JOIN AprovacaoPedServ As AprovPedidos
							   ON  icst.Empresa_Servtemp = AprovPedidos.Empresa_ApPedS
						      AND icst.Obra_Servtemp = AprovPedidos.Obra_ApPedS
						      AND icst.NumPedido_Servtemp = AprovPedidos.NumPedido_ApPedS
						      AND icst.Serv_ServTemp = AprovPedidos.Serv_ApPedS
                                  CROSS APPLY (SELECT  MIN(DataAprov_ApPedS) As DtPrimeiraAprovacao,
											                   MAX(DataAprov_ApPedS) As DtUltimaAprovacao
					                                      FROM AprovacaoPedServ 
					                                          WHERE AprovacaoPedServ.Empresa_ApPedS = p.Empresa_ped
						                                      AND AprovacaoPedServ.Obra_ApPedS = p.Obra_ped
                                                              AND AprovacaoPedServ.NumPedido_ApPedS = p.cod_ped) As TabAprovacoes
                WHERE  icst.Confirmado_ServTemp = 1
                       AND AprovPedidos.UsrAprov_ApPedS = '{3}'
                        ) As AprovPed
				    WHERE Tipo_ped NOT IN (8,14) ", Replace(empresaObra, "'", "''"), Replace(usuario, "'", "''"), Replace(empresaObra, "'", "''"), Replace(usuario, "'", "''")))

            ' The optional filters follow the outer WHERE, so they use the derived table's column
            ' names (Cod_ped, DiasAprovacao, Tipo_ped) rather than the p. or ict. aliases; zero or
            ' a negative order number means all orders.
            If numPedido > 0 Then

                strSql.Append(String.Format(" AND Cod_ped = {0}", numPedido))

            End If

            ' DiasAprovacao counts days from the order's latest approval to today, and because
            ' both branches keep only confirmed items, DiasTotais takes its ELSE path: days from
            ' the order date to that latest approval. Example: order dated the 1st, last approval
            ' on the 5th, today the 12th gives DiasTotais 4 and DiasAprovacao 7; diasAprovacao = 5
            ' keeps that row, 8 drops it, and 0 keeps every row that has an approval date.
            If diasAprovacao > -1 Then

                strSql.Append(String.Format(" AND DiasAprovacao >= {0}", diasAprovacao))

            End If

            ' Material_Servico means no type filter; any other value narrows Tipo_ped to the list
            ' built by MontarStringTipoPedidoConcatenado. Types 8 and 14 are excluded in every
            ' case by the outer WHERE, and a type not named in a branch's CASE gets a NULL
            ' DescTipoPed.
            If tipoPedido <> Aprovacao.Enumeradores.EnTipoPedido.Material_Servico Then

                strSql.Append(String.Format(" AND Tipo_ped IN ({0})", MontarStringTipoPedidoConcatenado(tipoPedido)))

            End If

            ' Grouping on every output column works like DISTINCT, collapsing identical rows that
            ' the approval joins can repeat. This clause must stay after the optional AND filters,
            ' since those extend the WHERE that precedes it.
            strSql.Append("GROUP BY Anexos,cod_ped,Tipo_ped,DescTipoPed,CodItem,DescItem,QtdeItem,PrecoItem,ValrTotalItem,DtPrevista,DtInicioServItem,EmpresaItem,ObraItem,TipoDocumento,NumItemPed,PosicaoDoAprovador,DiasTotais,DiasAprovacao, NumContServico_temp, DescObra, DescEmpresa ")

            strSqlConsultaItem = strSql.ToString

        Catch ex As Exception

            ' The Catch only rethrows, so any error reaches the caller unchanged; the same pattern
            ' repeats in the methods below.
            Throw

        End Try

        Return strSqlConsultaItem

    End Function

#End Region

#Region "Reativação de Itens de Compra"

    '117964
    Public Function ConsultarItensPedidoServicoPorCotacao(ByVal codigoEmpresa As Integer,
                                                 ByVal numeroCotacao As Integer) As ItensCotServ_temp

        Try

            ' Returns one row per distinct company, works, order and quotation among the service
            ' items of the given company and quotation: only these four columns are selected and
            ' all four are grouped, so an order with many service lines appears once.
            Dim itensPedidoInfo As New ItensCotServ_temp

            With itensPedidoInfo

                .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Empresa_ServTemp)
                .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Obra_ServTemp)
                .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.NumPedido_ServTemp)
                .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Cotacao_ServTemp)

                .Where.Empresa_ServTemp.Value = codigoEmpresa
                .Where.Cotacao_ServTemp.Value = numeroCotacao

                .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Empresa_ServTemp)
                .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Obra_ServTemp)
                .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.NumPedido_ServTemp)
                .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Cotacao_ServTemp)

                ' Load("AND") combines both Where values, so rows must match the company and the
                ' quotation.
                .Query.Load("AND")

            End With

            Return itensPedidoInfo

        Catch ex As Exception

            Throw

        End Try

    End Function

    '117964
    Public Function ConsultarItensPedidoServicoPorCotacaoGeral(ByVal numCotGeral As Integer) As ItensCotServ_temp

        Try

            ' Loads service items whose quotation belongs to the general quotation numCotGeral,
            ' joining Cotacao on company and quotation number.
            Dim itensPedidoInfo As New ItensCotServ_temp

            Dim cotacaoFiltro As New Cotacao

            'Incluindo a tabela Cotacao para adicionar no where da consulta
            itensPedidoInfo.Joins.Add(Cotacao.TableName, Talledex.UAU.DAL.JoinParameter.enumJoinType.InnerJoin)

            'Adicionando os campos de relacionamento com a Cotacao
            itensPedidoInfo.Joins(Cotacao.TableName).Empresa_ServTemp.JoinColumn = Cotacao.ColumnNames.Empresa_cot
            itensPedidoInfo.Joins(Cotacao.TableName).Cotacao_ServTemp.JoinColumn = Cotacao.ColumnNames.Num_cot

            ' The filter is a Where parameter taken from a separate Cotacao object, so it applies
            ' to the joined table's NumCotG_cot column rather than to ItensCotServ_temp; unlike
            ' the method above, no result columns or grouping are set.
            cotacaoFiltro.Where.NumCotG_cot.Value = numCotGeral

            itensPedidoInfo.Query.AddWhereParemeter(cotacaoFiltro.Where.NumCotG_cot)
            itensPedidoInfo.Query.Load("AND")

            Return itensPedidoInfo

        Catch ex As Exception

            Throw

        End Try

    End Function
    ''' <summary>
    ''' Normalizes a comma-separated list of whole numbers for an SQL IN clause: each entry is
    ''' trimmed of spaces and single quotes, parsed as Long with invariant culture and written back.
    ''' Example: "'12', 7 ,'30'" becomes "12,7,30". Nothing or an empty string returns String.Empty;
    ''' a blank or non-numeric entry, as in "1,,2", makes Long.Parse throw, so the caller's query is
    ''' never run.
    ''' </summary>
    Private Shared Function MontarListaNumerica(ByVal valores As String) As String

        Dim itens As New System.Collections.Generic.List(Of String)

        If String.IsNullOrEmpty(valores) Then
            Return String.Empty
        End If

        For Each valor As String In valores.Split(","c)
            itens.Add(Long.Parse(valor.Trim(" "c, "'"c), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", itens.ToArray())

    End Function

    Public Function ConsultarInsumosPorPedidos(ByVal empresa As Short,
                                               ByVal obra As String,
                                               ByVal pedidos As String) As ItensCot_temp

        ' Loads every ItensCot_temp row of one company and works whose order number is in pedidos.
        ' The works code is quoted with single quotes doubled, the company is a Short so it is
        ' written as a plain number, and pedidos is normalized by MontarListaNumerica.
        Dim itensCompra As New ItensCot_temp

        Try

            itensCompra.loadDefaultView(String.Format(" SELECT *
                                       FROM ItensCot_temp AS ict
                                      WHERE ict.Empresa_temp = {0}
                                        AND ict.Obra_temp = '{1}'
                                        AND ict.NumPedido_temp IN({2})",
                                    empresa, Replace(obra, "'", "''"), MontarListaNumerica(pedidos)))

            Return itensCompra

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function ConsultarInsumosPedidosContratoPorContratos(ByVal empresa As Short,
                                               ByVal obra As String,
                                               ByVal contratos As String) As ItensCot_temp

        ' Same shape as ConsultarInsumosPorPedidos, but selects by NumContServico_temp from the
        ' contratos list and keeps only rows with Estagio_temp = 7.
        Dim itensCompra As New ItensCot_temp

        Try

            itensCompra.loadDefaultView(String.Format(" SELECT *
                                       FROM ItensCot_temp AS ict
                                      WHERE ict.Empresa_temp = {0}
                                        AND ict.Obra_temp = '{1}'
                                        AND ict.Estagio_temp = 7
                                        AND ict.NumContServico_temp IN({2})",
                                    empresa,
                                    Replace(obra, "'", "''"),
                                    MontarListaNumerica(contratos)))

            Return itensCompra

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function ConsultarServicosPedidosContratoPorContratos(ByVal empresa As Short,
                                               ByVal obra As String,
                                               ByVal contratos As String) As ItensCotServ_temp

        ' Service counterpart of the contract query above: matches Contrato_ServTemp against
        ' contratos and keeps only Estagio_ServTemp = 7, loading through CarregarConsulta as the
        ' other service queries do.
        Dim itensCompra As New ItensCotServ_temp

        Try

            itensCompra.CarregarConsulta(String.Format(" SELECT * 
                                       From ItensCotServ_temp As icst
                                      Where icst.Empresa_ServTemp = {0}
                                        And icst.Obra_ServTemp = '{1}'
                                        AND icst.Estagio_ServTemp = 7 
                                        And icst.Contrato_ServTemp IN ({2})",
                                    empresa,
                                    Replace(obra, "'", "''"),
                                    MontarListaNumerica(contratos)))

            Return itensCompra

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function ConsultarServicosPorPedidos(ByVal empresa As Short,
                                                ByVal obra As String,
                                                ByVal pedidos As String) As ItensCotServ_temp

        ' Service counterpart of ConsultarInsumosPorPedidos, selecting ItensCotServ_temp rows by
        ' NumPedido_ServTemp.
        Dim itensCompraServico As New ItensCotServ_temp

        Try

            itensCompraServico.CarregarConsulta(String.Format(" SELECT * 
                                       FROM ItensCotServ_temp AS icst
                                      WHERE icst.Empresa_ServTemp = {0}
                                        AND icst.Obra_ServTemp = '{1}'
                                        AND icst.NumPedido_ServTemp IN ({2})",
                                    empresa, Replace(obra, "'", "''"), MontarListaNumerica(pedidos)))

            Return itensCompraServico

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function ConsultarAprovacoesInsumosPorPedidos(ByVal empresa As Short,
                       ByVal obra As String,
                       ByVal pedidos As String) As AprovacaoPedMat

        ' Loads the material approval rows of the listed orders of one company and works, from the
        ' same AprovacaoPedMat table the approved-items query joins.
        Dim aprovacoes As New AprovacaoPedMat

        Try

            aprovacoes.loadDefaultView(String.Format(" SELECT * 
                                       FROM AprovacaoPedMat AS apm
                                      WHERE apm.Empresa_ApPedM = {0}
                                        AND apm.Obra_ApPedM = '{1}'
                                        AND apm.NumPedido_ApPedM  IN ({2})",
                                    empresa, Replace(obra, "'", "''"), MontarListaNumerica(pedidos)))

            Return aprovacoes

        Catch ex As Exception

            Throw

        End Try

    End Function
    Public Function ConsultarAprovacoesServicosPorPedidos(ByVal empresa As Short,
                       ByVal obra As String,
                       ByVal pedidos As String) As AprovacaoPedServ

        ' Loads the AprovacaoPedServ rows for the listed orders, the service counterpart of
        ' ConsultarAprovacoesInsumosPorPedidos.
        Dim aprovacoesServ As New AprovacaoPedServ

        Try

            aprovacoesServ.CarregarConsulta(String.Format("SELECT *
                                       FROM AprovacaoPedServ AS aps
                                      WHERE aps.Empresa_ApPedS = {0}
                                        AND aps.Obra_ApPedS = '{1}'
                                        AND aps.NumPedido_ApPedS IN ({2})",
                                    empresa, Replace(obra, "'", "''"), MontarListaNumerica(pedidos)))

            Return aprovacoesServ

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function ReativarItemCompraExcluidaOuReaproveitada(empresa As Short,
                                                              obra As String,
                                                              cotacao As Integer,
                                                              simulacao As Integer,
                                                              codForn As Integer,
                                                              condPagamento As Integer,
                                                              usuario As String) As ResultadoExecucao

        ' Undoes the exclusion of the material order items tied to the excluded simulated items of
        ' one purchase, identified by company, works, quotation, simulation, supplier and payment
        ' condition. Each change is saved through the business objects as soon as it is made, item
        ' by item.
        Dim resAux As New ResultadoExecucao
        Dim itensSimulados As New ItensSimuladosConf
        Dim itensReativacao As New ItensReaproveitamentoCompra
        Dim itensPedidos As New ItensCot_temp
        Dim itensReativacaoPorItensCompra As New ItensReaproveitamentoCompra
        Dim itensPedidoInfo As New ItensCot_temp
        Dim itensCompraSimuladosBUS As New GerItensSimuladosConf
        Dim gerCotacaoBUS As New GerCotacao
        Dim pedidoInfo As New ItensCot_tempInfo
        Dim pedidoInfoAtivar As New ItensCot_tempInfo
        Dim itCompraSimuladoInfo As New ItensSimuladosConfInfo
        Dim itReativacaoInfo As New ItensReaproveitamentoCompraInfo
        Dim resConsultarPedido As New ResultadoExecucao
        Dim strSqlAnexos As String
        Dim strMensagem As String
        Dim strComent As String
        Dim strCondicao As String
        Dim anexoBUS As New GerAnexo
        Dim acessoDados As New SqlClientEntity
        Dim gerEmpresas As New GerEmpresas
        Dim gerObras As New GerObras
        Dim consultarAnexos As Boolean

        Try

            ' Sucesso starts False and is set True only after the loop and the freight step
            ' finish; the single Return follows that, so callers get True or an exception.
            resAux.Sucesso = False

            consultarAnexos = True

            ' When no orders are linked to reuse for this purchase, consultarAnexos turns False
            ' and the per-item reuse lookup below is skipped for every item.
            If itensCompraSimuladosBUS.ConsultarPedidosVinculadosAoReaproveitamentoPorCompra(empresa, obra, cotacao, simulacao, codForn, condPagamento).RowCount = 0 Then
                consultarAnexos = False
            End If

            ' Rows are the simulated items of this purchase that are marked excluded; the While
            ' loop walks them with EOF and MoveNext.
            itensSimulados = itensCompraSimuladosBUS.ConsultarItensCompraExcluidosPorCompra(empresa, obra, cotacao, simulacao, codForn, condPagamento)

            While Not itensSimulados.DefaultView.EOF

                'Ativando o item excluido
                pedidoInfo = ConsultarItemPedidoPorChave(itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.Empresa_simc),
                                                         itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.CodIns_Simc),
                                                         itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.ItemPed_Temp),
                                                         itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.NumPedido_temp),
                                                         itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.Obra_Simc)).GetInfoData

                ' The order item found by the simulated row's company, input, item, order and
                ' works is set back to the linked stage and to not excluded, with the user and
                ' current time as last change, then saved by AlterarItemPedido.
                pedidoInfo.Estagio_temp = Enumeradores.EnEstagioPedido.Vinculado_ao_pedido_do_sistema
                pedidoInfo.Excluido_temp = Enumeradores.EnExcluido.Item_nao_excluido
                pedidoInfo.QuemAlt_temp = usuario
                pedidoInfo.DataAlt_temp = Date.Now

                gerCotacaoBUS.AlterarItemPedido(pedidoInfo)

                'Fazendo a consulta dos itens para reativação do item simulado excluido
                If consultarAnexos Then


                    ' Looks up the reuse link for this input with type Compra; when one exists,
                    ' the order item it points to is excluded below, because the original item is
                    ' active again.
                    itensReativacaoPorItensCompra = itensCompraSimuladosBUS.ConsultarItensVinculadosAoReaproveitamentoPorCompra(empresa,
                                                                                                                                obra,
                                                                                                                                cotacao,
                                                                                                                                simulacao,
                                                                                                                                codForn,
                                                                                                                                condPagamento,
                                                                                                                                itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.CodIns_Simc),
                                                                                                                                GerItensSimuladosConf.enumTipoReaproveitamentoCompra.Compra)

                    ' Only the row the result is positioned on is used; there is no MoveNext over
                    ' further links.
                    If itensReativacaoPorItensCompra.RowCount > 0 Then

                        itensPedidos = ConsultarItemPedidoPorChave(itensReativacaoPorItensCompra.GetColumn(ItensReaproveitamentoCompra.ColumnNames.Empresa_irc),
                                                                   itensReativacaoPorItensCompra.GetColumn(ItensReaproveitamentoCompra.ColumnNames.CodInsumo_irc),
                                                                   itensReativacaoPorItensCompra.GetColumn(ItensReaproveitamentoCompra.ColumnNames.ItemPed_irc),
                                                                   itensReativacaoPorItensCompra.GetColumn(ItensReaproveitamentoCompra.ColumnNames.NumPedido_irc),
                                                                   itensReativacaoPorItensCompra.GetColumn(ItensReaproveitamentoCompra.ColumnNames.Obra_irc))

                        If itensPedidos.RowCount > 0 Then

                            pedidoInfoAtivar = itensPedidos.GetInfoData

                            ' Marks that order item excluded and unconfirmed, recording the user
                            ' and time both as last change and as deletion.
                            pedidoInfoAtivar.Estagio_temp = Enumeradores.EnEstagioPedido.Excluido
                            pedidoInfoAtivar.Excluido_temp = Enumeradores.EnExcluido.Item_excluido
                            pedidoInfoAtivar.Confirmado_temp = 0
                            pedidoInfoAtivar.QuemAlt_temp = usuario
                            pedidoInfoAtivar.DataAlt_temp = Date.Now
                            pedidoInfoAtivar.UsrDel_temp = usuario
                            pedidoInfoAtivar.DataDel_temp = Date.Now

                            gerCotacaoBUS.AlterarItemPedido(pedidoInfoAtivar)

                            ' Key of the internal comment, upper-cased. Example: works ob01, input
                            ' cim, order 45, item 3 give "ITEMPEDIDOMAT OB01-CIM-45-3".
                            strComent = UCase(String.Concat("ITEMPEDIDOMAT ",
                                           pedidoInfoAtivar.Obra_temp, "-",
                                           pedidoInfoAtivar.Insumo_temp, "-",
                                           pedidoInfoAtivar.NumPedido_temp, "-",
                                           pedidoInfoAtivar.ItemPed_Temp))

                            ' The message names the company and works with their descriptions,
                            ' then the quotation, one per line.
                            strMensagem = String.Concat("Item excluído para reativação da compra original!",
                                                        vbNewLine,
                                                        "Empresa: ", empresa, " - ", gerEmpresas.ConsultarDescricaoEmpresa(empresa), vbNewLine,
                                                        "Obra   : ", obra, " - ", gerObras.ConsultarDescricaoObra(empresa, pedidoInfoAtivar.Obra_temp), vbNewLine,
                                                        "Cotação: ", cotacao)

                            anexoBUS.InserirComentario(GerAnexo.TipoComentario.Interna,
                                                        strComent,
                                                        strMensagem,
                                                        Date.Now,
                                                        usuario,
                                                        empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)

                            ' WHERE text for the excluded item's row, with numeric keys unquoted
                            ' and works and input quoted. Example: company 1, works OB01, input
                            ' CIM, item 3, order 45 give " Empresa_temp = 1 AND Obra_temp = 'OB01'
                            ' AND Insumo_temp = 'CIM' AND ItemPed_Temp = 3 AND NumPedido_temp =
                            ' 45".
                            strCondicao = String.Concat(" Empresa_temp = ", empresa, " AND Obra_temp = '", pedidoInfoAtivar.Obra_temp,
                                            "' AND Insumo_temp = '", pedidoInfoAtivar.Insumo_temp,
                                            "' AND ItemPed_Temp = ", pedidoInfoAtivar.ItemPed_Temp,
                                            " AND NumPedido_temp = ", pedidoInfoAtivar.NumPedido_temp)

                            ' AtualizarAnexosComentAutomatico builds SQL for table ItensCot_temp,
                            ' column Anexos_temp and that condition; it is executed directly
                            ' through SqlClientEntity, after the comment has been inserted.
                            strSqlAnexos = AtualizarAnexosComentAutomatico("ItensCot_temp", "Anexos_temp", strCondicao)

                            acessoDados.ExecuteSql(strSqlAnexos)

                            ' The excluded item's material approvals are removed first, then the
                            ' reuse link row read above is passed to
                            ' DeletarVinculoItemCompraComItemPedidoNovoReaproveitado.
                            gerCotacaoBUS.ExcluirAprovacaoPedMat(pedidoInfoAtivar.Empresa_temp, pedidoInfoAtivar.Obra_temp, pedidoInfoAtivar.Insumo_temp, pedidoInfoAtivar.NumPedido_temp, pedidoInfoAtivar.ItemPed_Temp)

                            itReativacaoInfo = itensReativacaoPorItensCompra.GetInfoData

                            itensCompraSimuladosBUS.DeletarVinculoItemCompraComItemPedidoNovoReaproveitado(itReativacaoInfo)

                        End If

                    End If

                End If

                ' The simulated purchase item is read by key, using the method's company,
                ' quotation, simulation, supplier and payment condition with the row's works and
                ' input; its Status_simc is then set to 0 and saved, whether or not a reuse link
                ' was found.
                itCompraSimuladoInfo = itensCompraSimuladosBUS.ConsultarItemDeCompraPorChave(empresa,
                                                                                             itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.Obra_Simc),
                                                                                             cotacao,
                                                                                             simulacao,
                                                                                             itensSimulados.GetColumn(ItensSimuladosConf.ColumnNames.CodIns_Simc),
                                                                                             codForn,
                                                                                             condPagamento).GetInfoData

                itCompraSimuladoInfo.Status_simc = 0

                itensCompraSimuladosBUS.AlterarStatusExcluidoDoItemCompra(itCompraSimuladoInfo)

                ' MoveNext is what ends the While loop; without it the same row would be processed
                ' forever.
                itensSimulados.MoveNext()

            End While


            ' Runs once after all simulated items are handled, with only company, quotation and
            ' user, for the freight order items quoted but not simulated.
            ReativarItensPedidosFreteCotadosNaoSimulados(empresa,
                                                         cotacao,
                                                         usuario)


            resAux.Sucesso = True

            Return resAux

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#End Region

End Class
