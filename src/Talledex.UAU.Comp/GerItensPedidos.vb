' Reads and updates quotation item rows for order items, both supply items in ItensCot_temp and
' service items in ItensCotServ_temp, and returns them as repository entities. Most queries are
' built as SQL text with String.Format, with optional supplier and site filters appended, and run
' through the entity's loaders; the rest use the entity's Where and Query builders and then
' Load("AND"). Several methods choose the supply or the service tables from a quotation check and
' alias the service columns to the supply names, so callers get one result shape. The only write
' passes through GravarItemPedidoDeServico after audit fields are copied onto the stored row.
' Every Catch block just rethrows.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
<ComClass()>
Partial Public Class GerItensPedidos

#Region "Métodos"

    ''' <summary>
    ''' Stamps who changed a service item and when, keeping every other stored value of that item,
    ''' and saves it through GravarItemPedidoDeServico.
    ''' </summary>
    Public Sub AtualizarQuemQuandoItensCotServ_Temp(ByVal info As Repositorio.ItensCotServ_tempInfo)

        Dim entItensCotServ_temp As New Repositorio.ItensCotServ_temp
        Dim infoItensCotServ_temp As New Repositorio.ItensCotServ_tempInfo

        Try

            If entItensCotServ_temp.LoadByPrimaryKey(info.Empresa_ServTemp, info.NumPedido_ServTemp, info.Obra_ServTemp, info.Serv_ServTemp) Then
                ' The whole stored row is taken first so that only QuemAlt_ServTemp and
                ' DataAlt_ServTemp change. Building the info from the argument alone would
                ' overwrite the other columns with whatever the caller sent.
                infoItensCotServ_temp = entItensCotServ_temp.GetInfoData
                infoItensCotServ_temp.QuemAlt_ServTemp = info.QuemAlt_ServTemp
                infoItensCotServ_temp.DataAlt_ServTemp = info.DataAlt_ServTemp
            End If

            ' Runs whether or not the load succeeded.
            GravarItemPedidoDeServico(infoItensCotServ_temp)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists the order items of one quotation, optionally narrowed to one supplier and one site.
    ''' Supply and service quotations come back in the same ItensCot_temp entity with the same
    ''' column names.
    ''' </summary>
    Public Function ConsultarItensDePedidosPorFornecedorDaCotacao(ByVal codigoEmpresa As Integer,
                                                                  ByVal codigoCotacao As Integer,
                                                                  Optional ByVal codigoFornecedor As Integer = -1,
                                                                  Optional ByVal codigoObra As String = "") As Repositorio.ItensCot_temp

        Dim ent As New Repositorio.ItensCot_temp
        Dim strSql As String = String.Empty
        Dim gerCot As New GerCotacao

        Try

            ' A False result from the quotation check picks the supply tables. Otherwise the
            ' service tables are read with every column aliased to its ItensCot_temp name.
            If Not gerCot.ValidarCotacaoServicoPorEmpresaCotacao(codigoEmpresa, codigoCotacao) Then

                ' QtdeSimu_Simc falls back to the ordered quantity Qtde_temp when no
                ' ItensSimuladosConf row matched the LEFT JOIN on company, site, quotation and
                ' item. The INNER JOINs drop any item with no InsumosGeral record, no Pedidos
                ' header or no Obras row for the order's company and site.
                strSql = String.Format("SELECT [NumPedido_temp],
                           [Especificacao_temp],
                           [OBS_temp],
                           Pedidos.ObsPedido_ped,
                           [ItemPed_Temp],
                           [Insumo_temp],
                           [Qtde_temp],
                           CASE WHEN ItensSimuladosConf.Empresa_Simc IS NULL THEN ItensCot_temp.Qtde_temp ELSE [ItensSimuladosConf].QtdeSimu_Simc END QtdeSimu_Simc,
                           [PrecoOrc_temp],
                           [DtEntrega_temp],
                           [Empresa_temp],
                           [Obra_temp],
                           [JustificativaExt_temp],
                           [Descr_ins],
                           [Status_simc],
                           [descr_obr],
                           uf_obr
                    FROM   ItensCot_temp
                           INNER JOIN [InsumosGeral]        AS [InsumosGeral]
                                ON  [ItensCot_temp].[Insumo_temp] = [InsumosGeral].[Cod_ins]
                           LEFT JOIN [ItensSimuladosConf]  AS [ItensSimuladosConf]
                                ON  [ItensCot_temp].[Empresa_temp] = [ItensSimuladosConf].[Empresa_Simc]
                                AND [ItensCot_temp].[Obra_temp] = [ItensSimuladosConf].[Obra_Simc]
                                AND [ItensCot_temp].[Cotacao_temp] = [ItensSimuladosConf].[Cotacao_simc]
                                AND [ItensCot_temp].[Insumo_temp] = [ItensSimuladosConf].[CodIns_Simc]
                           INNER JOIN [Pedidos]             AS [Pedidos]
                                ON  [ItensCot_temp].[Empresa_temp] = [Pedidos].[Empresa_ped]
                                AND [ItensCot_temp].[Obra_temp] = [Pedidos].[Obra_ped]
                                AND [ItensCot_temp].[NumPedido_temp] = [Pedidos].[Cod_ped]
                           INNER JOIN [Obras] AS [Obras]
                           		ON [Obras].Empresa_obr = [Pedidos].Empresa_ped 
                           		AND [Obras].cod_obr = [Pedidos].Obra_ped
                    WHERE  [ItensCot_temp].[Empresa_temp] = {0} 
                           AND [ItensCot_temp].[Cotacao_temp] = {1}", codigoEmpresa, codigoCotacao)

                ' -1 is the "no supplier filter" value. The filter tests a column from the LEFT
                ' JOINed table, so once a supplier is given, items with no simulated confirmation
                ' row drop out, because NULL never equals a number. For example, supplier 12
                ' appends " AND ItensSimuladosConf.CodForn_Simc = 12".
                If codigoFornecedor <> -1 Then
                    strSql += String.Format(" AND ItensSimuladosConf.CodForn_Simc = {0}", codigoFornecedor)
                End If

                If codigoObra <> "" Then
                    ' An empty site code means no site filter. Single quotes are doubled before
                    ' the value is placed inside the quoted literal, so a site code O'1 becomes
                    ' 'O''1' in the SQL.
                    strSql += String.Format(" AND Obra_temp = '{0}'", Replace(codigoObra, "'", "''"))
                End If

            Else

                ' The service branch keeps the supply column names so callers need not branch.
                ' DtInicio_ServTemp is returned as DtEntrega_temp, Descr_comp as Descr_ins, and
                ' JustificativaExt_temp is always an empty string here because the service table
                ' has no such column.
                strSql = String.Format("SELECT [NumPedido_Servtemp] AS NumPedido_temp,
                           [Especificacao_Servtemp] AS Especificacao_temp,
                           [OBS_Servtemp] AS OBS_temp,
                           Pedidos.ObsPedido_ped,
                           [ItemPed_ServTemp] AS ItemPed_Temp,
                           [Serv_Servtemp] AS Insumo_temp,
                           [Qtde_Servtemp] AS Qtde_temp,
                           CASE WHEN ItensSimuladosConfServ.Empresa_SimcServ IS NULL THEN ItensCotServ_temp.Qtde_Servtemp ELSE [ItensSimuladosConfServ].QtdeSimu_SimcServ END QtdeSimu_Simc,
                           [PrecoOrc_Servtemp] AS PrecoOrc_temp,
                           [DtInicio_ServTemp] AS DtEntrega_temp,
                           [Empresa_Servtemp] AS Empresa_temp,
                           [Obra_Servtemp] AS Obra_temp,
                           '' AS JustificativaExt_temp,
                           Descr_comp AS Descr_ins,
                           [Status_simcServ] AS Status_simc,
                           [descr_obr],
                           uf_obr
                    FROM   ItensCotServ_temp
                           INNER JOIN [Composicoes] 
                                ON  [ItensCotServ_temp].[Serv_Servtemp] = [Composicoes].[Cod_comp]
                           LEFT JOIN [ItensSimuladosConfServ]  AS [ItensSimuladosConfServ]
                                ON  [ItensCotServ_temp].[Empresa_Servtemp] = [ItensSimuladosConfServ].[Empresa_SimcServ]
                                AND [ItensCotServ_temp].[Obra_Servtemp] = [ItensSimuladosConfServ].[Obra_SimcServ]
                                AND [ItensCotServ_temp].[Cotacao_Servtemp] = [ItensSimuladosConfServ].[Cotacao_simcServ]
                                AND [ItensCotServ_temp].[Serv_Servtemp] = [ItensSimuladosConfServ].[Serv_SimcServ]
                           INNER JOIN [Pedidos]             AS [Pedidos]
                                ON  [ItensCotServ_temp].[Empresa_Servtemp] = [Pedidos].[Empresa_ped]
                                AND [ItensCotServ_temp].[Obra_Servtemp] = [Pedidos].[Obra_ped]
                                AND [ItensCotServ_temp].[NumPedido_Servtemp] = [Pedidos].[Cod_ped]
                           INNER JOIN [Obras] AS [Obras]
                           		ON [Obras].Empresa_obr = [Pedidos].Empresa_ped 
                           		AND [Obras].cod_obr = [Pedidos].Obra_ped
                    WHERE  [ItensCotServ_temp].[Empresa_Servtemp] = {0} 
                           AND [ItensCotServ_temp].[Cotacao_Servtemp] = {1}", codigoEmpresa, codigoCotacao)

                ' Same supplier rule as the supply branch, applied to the service confirmation
                ' table. A service item with no ItensSimuladosConfServ row is excluded once a
                ' supplier is given.
                If codigoFornecedor <> -1 Then
                    strSql += String.Format(" AND ItensSimuladosConfServ.CodForn_SimcServ = {0}", codigoFornecedor)
                End If

                If codigoObra <> "" Then
                    strSql += String.Format(" AND Obra_Servtemp = '{0}'", Replace(codigoObra, "'", "''"))
                End If


            End If

            ' Both branches load into an ItensCot_temp entity, so service rows are read through
            ' the supply column names chosen by the aliases above.
            ent.loadDefaultView(strSql)
            Return ent


        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Service-only variant. It returns ItensCotServ_temp with the native service column names,
    ''' adds Condicao_SimcServ, and has no Obras join, so site description and state are not
    ''' returned. It loads with CarregarConsulta instead of loadDefaultView.
    ''' </summary>
    Public Function ConsultarItensDePedidosDeServicoPorFornecedorDaCotacao(ByVal codigoEmpresa As Integer,
                                                           ByVal codigoCotacao As Integer,
                                                           Optional ByVal codigoFornecedor As Integer = -1,
                                                           Optional ByVal codigoObra As String = "") As Repositorio.ItensCotServ_temp

        Dim ent As New Repositorio.ItensCotServ_temp
        Dim strSql As String = String.Empty

        Try

            ' QtdeSimu_SimcServ uses the simulated quantity when a confirmation row joined and the
            ' ordered quantity otherwise. Only items with a matching Composicoes record and
            ' Pedidos header are returned.
            strSql = String.Format("SELECT NumPedido_ServTemp, OBS_ServTemp, Pedidos.ObsPedido_ped, ItemPed_ServTemp, Serv_ServTemp, Qtde_ServTemp,
		                    CASE WHEN ItensSimuladosConfServ.Empresa_SimcServ IS NULL THEN ItensCotServ_temp.Qtde_ServTemp ELSE ItensSimuladosConfServ.QtdeSimu_SimcServ END QtdeSimu_SimcServ,
		                    PrecoOrc_ServTemp, Empresa_ServTemp, Obra_ServTemp, c.Descr_comp, Status_SimcServ, Condicao_SimcServ
                    FROM ItensCotServ_temp
                    INNER JOIN Composicoes AS c
                    ON ItensCotServ_temp.Serv_ServTemp = c.Cod_comp
                    LEFT JOIN ItensSimuladosConfServ  AS ItensSimuladosConfServ
                    ON ItensCotServ_temp.Empresa_ServTemp = ItensSimuladosConfServ.Empresa_SimcServ
                    AND ItensCotServ_temp.Obra_ServTemp = ItensSimuladosConfServ.Obra_SimcServ
                    AND ItensCotServ_temp.Cotacao_ServTemp = ItensSimuladosConfServ.Cotacao_simcServ
                    AND ItensCotServ_temp.Serv_ServTemp = ItensSimuladosConfServ.Serv_SimcServ
                    INNER JOIN Pedidos
                    ON  ItensCotServ_temp.Empresa_ServTemp = Pedidos.Empresa_ped
                    AND ItensCotServ_temp.Obra_ServTemp = Pedidos.Obra_ped
                    AND ItensCotServ_temp.NumPedido_ServTemp = Pedidos.Cod_ped
                    WHERE ItensCotServ_temp.Empresa_ServTemp = {0} 
                    AND ItensCotServ_temp.Cotacao_ServTemp = {1}", codigoEmpresa, codigoCotacao)

            ' -1 disables the supplier filter. When a supplier is given, services lacking a
            ' confirmation row are excluded, as in the method above.
            If codigoFornecedor <> -1 Then
                strSql += String.Format(" AND ItensSimuladosConfServ.CodForn_SimcServ = {0}", codigoFornecedor)
            End If

            ' Quotes in the site code are doubled before it is embedded, as in the other queries.
            If codigoObra <> "" Then
                strSql += String.Format(" AND Obra_ServTemp = '{0}'", Replace(codigoObra, "'", "''"))
            End If

            ent.CarregarConsulta(strSql)

            Return ent

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Detail version of the item listing. The supply or service branch is chosen from the
    ''' tipoCotacao argument through CotacaoServico rather than by looking up the quotation. It adds
    ''' the requester Quem_ped, city description and, for supply items only, the UtilizaEmLFF flag.
    ''' </summary>
    Public Function ConsultarDetalhesItensDePedidosPorFornecedorDaCotacao(ByVal codigoEmpresa As Integer,
                                                             ByVal codigoCotacao As Integer,
                                                             ByVal tipoCotacao As Byte,
                                                             Optional ByVal codigoFornecedor As Integer = -1,
                                                             Optional ByVal codigoObra As String = "") As Repositorio.ItensCot_temp

        Dim ent As New Repositorio.ItensCot_temp
        Dim strSql As String = String.Empty
        Dim entInsumosGeral As New GerInsumosGeral

        Try

            If Not New GerCotacao().CotacaoServico(tipoCotacao) Then

                ' Desc_cid comes from Cidades when the site's city number matches and falls back
                ' to the site's own cid_obr otherwise. UtilizaEmLFF is 1 when the item appears for
                ' the same company and site in the derived table built from
                ' ItensControleFisicoOrcamento through ControleFisicoOrcamento and CurvaABC, and 0
                ' otherwise. The DISTINCT there keeps an item listed under several control records
                ' from repeating the quotation row.
                strSql = String.Format("SELECT [NumPedido_temp] AS NumPedido,
                           [Especificacao_temp],
                           [OBS_temp] AS Observacao,
                           Pedidos.ObsPedido_ped,
                           [ItemPed_Temp] AS ItemPed,
                           [Insumo_temp] AS CodItem,
                           [Qtde_temp] As QtdePed,
                           CASE WHEN ItensSimuladosConf.Empresa_Simc IS NULL THEN ItensCot_temp.Qtde_temp ELSE [ItensSimuladosConf].QtdeSimu_Simc END AS QtdeSimulada,
                           [PrecoOrc_temp] AS Preco,
                           [DtEntrega_temp],
                           [Empresa_temp] As Empresa,
                           [Obra_temp] AS Obra,
                           [JustificativaExt_temp],
                           [Descr_ins] AS Descr_Item,
                           [Status_simc],
                           [descr_obr],
                           [Quem_ped],
                           [uf_obr],
                           CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE Desc_cid END AS Desc_cid,
                           CASE 
		                       WHEN EmLFF.CodIns_icfo is null THEN 0
		                       ELSE 1
	                       END UtilizaEmLFF
                    FROM   ItensCot_temp
                           INNER JOIN [InsumosGeral]        AS [InsumosGeral]
                                ON  [ItensCot_temp].[Insumo_temp] = [InsumosGeral].[Cod_ins]
                           LEFT JOIN [ItensSimuladosConf]  AS [ItensSimuladosConf]
                                ON  [ItensCot_temp].[Empresa_temp] = [ItensSimuladosConf].[Empresa_Simc]
                                AND [ItensCot_temp].[Obra_temp] = [ItensSimuladosConf].[Obra_Simc]
                                AND [ItensCot_temp].[Cotacao_temp] = [ItensSimuladosConf].[Cotacao_simc]
                                AND [ItensCot_temp].[Insumo_temp] = [ItensSimuladosConf].[CodIns_Simc]
                           INNER JOIN [Pedidos]             AS [Pedidos]
                                ON  [ItensCot_temp].[Empresa_temp] = [Pedidos].[Empresa_ped]
                                AND [ItensCot_temp].[Obra_temp] = [Pedidos].[Obra_ped]
                                AND [ItensCot_temp].[NumPedido_temp] = [Pedidos].[Cod_ped]
                           INNER JOIN [Obras] AS [Obras]
                           		ON [Obras].Empresa_obr = [Pedidos].Empresa_ped 
                           		AND [Obras].cod_obr = [Pedidos].Obra_ped
                            LEFT JOIN Cidades on obras.NumCid_obr = cidades.Num_cid
                            LEFT JOIN (SELECT DISTINCT icfo.CodIns_icfo, EmpresaOrc_abc, ObraOrc_abc FROM ItensControleFisicoOrcamento icfo 
				                         INNER JOIN ControleFisicoOrcamento cfo ON cfo.Num_cfo = icfo.NumCfo_icfo
				                         INNER JOIN CurvaABC ON Num_abc = NumAbc_cfo) EmLFF ON EmLFF.CodIns_icfo = ItensCot_temp.Insumo_temp
                                                                                           AND EmLFF.EmpresaOrc_abc = [Pedidos].Empresa_ped
                                                                                           AND EmLFF.ObraOrc_abc = [Pedidos].Obra_ped
                    WHERE  [ItensCot_temp].[Empresa_temp] = {0} 
                           AND [ItensCot_temp].[Cotacao_temp] = {1}", codigoEmpresa, codigoCotacao)

                ' As in the listing above, a real supplier code also removes items that have no
                ' ItensSimuladosConf row.
                If codigoFornecedor <> -1 Then
                    strSql += String.Format(" AND ItensSimuladosConf.CodForn_Simc = {0}", codigoFornecedor)
                End If

                ' An empty site code leaves all sites of the quotation in the result.
                If codigoObra <> "" Then
                    strSql += String.Format(" AND Obra_temp = '{0}'", Replace(codigoObra, "'", "''"))
                End If

            Else

                ' strSql is still empty here, so += gives the same text as an assignment. This
                ' branch returns DtInicio_ServTemp under its own name and has no
                ' JustificativaExt_temp or UtilizaEmLFF column, so callers reading those columns
                ' must handle the two result shapes.
                strSql += String.Format("SELECT NumPedido_ServTemp AS NumPedido,
                                Especificacao_ServTemp AS Especificacao_temp,
                                OBS_ServTemp AS Observacao, 
                                Pedidos.ObsPedido_ped, 
                                ItemPed_ServTemp AS ItemPed, 
                                Serv_ServTemp AS CodItem, 
                                Qtde_ServTemp As QtdePed,
		                        Case WHEN ItensSimuladosConfServ.Empresa_SimcServ Is NULL THEN ItensCotServ_temp.Qtde_ServTemp ELSE ItensSimuladosConfServ.QtdeSimu_SimcServ END AS QtdeSimulada,
		                        PrecoOrc_ServTemp AS Preco, 
                                DtInicio_ServTemp,
                                Empresa_ServTemp AS Empresa, 
                                Obra_ServTemp AS Obra, 
                                c.Descr_comp AS Descr_Item, 
                                Status_SimcServ AS Status_simc,
                                descr_obr,
                                Pedidos.Quem_ped,
                                uf_obr,
                                CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE Desc_cid END AS Desc_cid
                            From ItensCotServ_temp
                            INNER Join Composicoes AS c
                            On ItensCotServ_temp.Serv_ServTemp = c.Cod_comp
                            Left Join ItensSimuladosConfServ  AS ItensSimuladosConfServ
                            On ItensCotServ_temp.Empresa_ServTemp = ItensSimuladosConfServ.Empresa_SimcServ
                            And ItensCotServ_temp.Obra_ServTemp = ItensSimuladosConfServ.Obra_SimcServ
                            And ItensCotServ_temp.Cotacao_ServTemp = ItensSimuladosConfServ.Cotacao_simcServ
                            And ItensCotServ_temp.Serv_ServTemp = ItensSimuladosConfServ.Serv_SimcServ
                            INNER Join Pedidos
                            On  ItensCotServ_temp.Empresa_ServTemp = Pedidos.Empresa_ped
                            And ItensCotServ_temp.Obra_ServTemp = Pedidos.Obra_ped
                            And ItensCotServ_temp.NumPedido_ServTemp = Pedidos.Cod_ped
                            INNER JOIN Obras
                           	ON Obras.Empresa_obr = Pedidos.Empresa_ped
                           	AND Obras.cod_obr = Pedidos.Obra_ped
                            LEFT JOIN Cidades on obras.NumCid_obr = cidades.Num_cid
                            WHERE ItensCotServ_temp.Empresa_ServTemp = {0} 
                            And ItensCotServ_temp.Cotacao_ServTemp = {1} ", codigoEmpresa, codigoCotacao)

                ' -1 means every supplier. Otherwise only services whose confirmation row names
                ' this supplier remain.
                If codigoFornecedor <> -1 Then
                    strSql += String.Format(" And ItensSimuladosConfServ.CodForn_SimcServ = {0}", codigoFornecedor)
                End If

                ' The site filter doubles quotes the same way as the supply branch.
                If codigoObra <> "" Then
                    strSql += String.Format(" And Obra_ServTemp = '{0}'", Replace(codigoObra, "'", "''"))
                End If

            End If

            ' Service rows are loaded into an ItensCot_temp entity too, read through the aliased
            ' names.
            ent.loadDefaultView(strSql)
            Return ent

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Totals the approved quantity of one supply item at one company and site, one row per unit.
    ''' Only counted items are those on confirmed, non-excluded quotation rows in stages 5, 6 or 7
    ''' whose order type is 2 or 8.
    ''' </summary>
    Public Function ConsultarQtdeAprovadaInsumoObra(ByVal codigoEmpresa As Integer,
                                                    ByVal codigoObra As String,
                                                    ByVal codigoInsumo As String) As Repositorio.ItensCot_temp

        Dim ent As New Repositorio.ItensCot_temp

        Try

            With ent
                .Query.AddResultColumn("Unid_temp")
                ' Because the query is grouped by unit, an item with no qualifying rows returns no
                ' row at all rather than a zero. COALESCE only turns a group whose QtdeCot_temp
                ' values are all NULL into 0.
                .Query.AddResultColumn("COALESCE(SUM(ItensCot_temp.QtdeCot_temp), 0)", "QtdeAprovada_temp")
                ' The Pedidos join is needed only for the Tipo_ped condition below. It links each
                ' item to its order header on company, site and order number.
                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"
                .Where.Insumo_temp.Value = codigoInsumo
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                ' Excluded rows are left out and only confirmed rows are counted.
                .Where.Excluido_temp.Value = 0
                .Where.Confirmado_temp.Value = 1
                ' The IN lists are passed as comma-separated text that the DAL places into the
                ' condition.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_,
                                         "ItensCot_temp.Estagio_temp",
                                         SqlDbType.Int,
                                         DAL.WhereParameter.Operand.In,
                                         "5,6,7")
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_,
                                         "Pedidos.Tipo_ped",
                                         SqlDbType.Int,
                                         DAL.WhereParameter.Operand.In,
                                         "2,8")
                ' If the item was quoted in two units, for example kg on some rows and t on
                ' others, two rows come back, each with its own sum. Quantities in different units
                ' are never added together.
                .Query.AddGroupBy("Unid_temp")

                ' "AND" joins every Where value and added parameter, so all of them must hold.
                .Query.Load("AND")

            End With

            Return ent

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads one service item by its key so callers can read who last changed it and when. The
    ''' entity is returned whether or not a row was found, so the caller must check for an empty
    ''' result. CShort narrows the company code, and a value outside the Short range raises an
    ''' OverflowException before any query runs.
    ''' </summary>
    Public Function ConsultarQuemEQuandoAlterouPorChave(ByVal codigoEmpresa As Integer,
                                                        ByVal codigoObra As String,
                                                        ByVal numeroPedido As Integer,
                                                        ByVal nomeServico As String) As Repositorio.ItensCotServ_temp
        Try

            Dim entItensCotServ_temp As New Repositorio.ItensCotServ_temp()

            entItensCotServ_temp.LoadByPrimaryKey(CShort(codigoEmpresa), numeroPedido, codigoObra, nomeServico)

            Return entItensCotServ_temp

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Loads one supply item by its five-part key in the order company, item code, order line,
    ''' order number, site. A key that matches nothing still returns the entity.
    ''' </summary>
    Public Function ConsultarItemPedidoPorChave(ByVal codigoEmpresa As Integer,
                                                ByVal codigoInsumo As String,
                                                ByVal itemPedido As Integer,
                                                ByVal numeroPedido As Integer,
                                                ByVal codigoObra As String) As Repositorio.ItensCot_temp

        Dim ent As New Repositorio.ItensCot_temp

        Try

            ent.LoadByPrimaryKey(codigoEmpresa, codigoInsumo, itemPedido, numeroPedido, codigoObra)
            Return ent

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the full rows of one order whose item code and order line pair appear in
    ''' codigoInsumos. dbo.fn_ListForTable splits that text at commas, and its Campo1 is matched to
    ''' Insumo_temp and Campo2 to ItemPed_Temp.
    ''' </summary>
    Public Function ConsultarItensPedidoPorListaInsumo(ByVal codigoEmpresa As Integer,
                                                ByVal codigoObra As String,
                                                ByVal numeroPedido As Integer,
                                                ByVal codigoInsumos As String) As Repositorio.ItensCot_temp

        Dim ent As New Repositorio.ItensCot_temp
        Dim strSql As String = String.Empty

        Try

            ' Both text arguments get their single quotes doubled before being embedded. The
            ' company and order number are integers formatted directly.
            strSql = String.Format("SELECT ict.*
                    FROM ItensCot_temp AS ict
                    INNER JOIN dbo.fn_ListForTable('{0}', ',') AS fsft
                    ON ict.Insumo_temp = fsft.Campo1
                    AND ict.ItemPed_Temp = fsft.Campo2
                    WHERE ict.Empresa_temp = {1}
                    AND ict.Obra_temp = '{2}'
                    AND ict.NumPedido_temp = {3}", Replace(codigoInsumos, "'", "''"), codigoEmpresa, Replace(codigoObra, "'", "''"), numeroPedido)

            ent.loadDefaultView(strSql)

            Return ent

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads items named by composite text keys that may span several companies, sites and orders.
    ''' Each key is company|site|order|line|item, and keys are separated by commas, for example
    ''' 1|S01|250|3|A9,1|S01|250|4|B7. A row is returned only when its concatenated key equals an
    ''' entry exactly, so extra spaces or a different number formatting will not match.
    ''' </summary>
    Public Function ConsultarItensPedidosPorChaveInsumos(ByVal chaveInsumosPedidos As String) As Repositorio.ItensCot_temp

        Dim ent As New Repositorio.ItensCot_temp
        Dim strSql As String = String.Empty

        Try

            strSql = String.Format("SELECT *
                      FROM ItensCot_temp
                     WHERE CONVERT(VARCHAR(10),Empresa_temp ) + '|' + Obra_temp + '|' + CONVERT(VARCHAR(10),NumPedido_temp) + '|' +  CONVERT(VARCHAR(10),ItemPed_Temp)  + '|' + Insumo_temp IN (SELECT * FROM Fn_SplitForTable('{0}',',')) ", Replace(chaveInsumosPedidos, "'", "''"))

            ent.loadDefaultView(strSql)

            Return ent

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service overload of ConsultarItemPedidoPorChave, chosen by its four arguments and no order
    ''' line. The service key order is company, order number, site, service, and the company code
    ''' goes through CShort with the same overflow limit as above.
    ''' </summary>
    Public Function ConsultarItemPedidoPorChave(ByVal codigoEmpresa As Integer,
                                                ByVal codigoServico As String,
                                                ByVal numeroPedido As Integer,
                                                ByVal codigoObra As String) As Repositorio.ItensCotServ_temp

        Dim ent As New Repositorio.ItensCotServ_temp

        Try

            ent.LoadByPrimaryKey(CShort(codigoEmpresa), numeroPedido, codigoObra, codigoServico)
            Return ent

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns every row of one supply item at one site within a quotation, across all orders of
    ''' that quotation.
    ''' </summary>
    Public Function ConsultarItemPedidoPorInsumoDaCotacao(ByVal codigoEmpresa As Integer,
                                                          ByVal codigoObra As String,
                                                          ByVal codigoInsumo As String,
                                                          ByVal numeroCotacao As Integer) As Repositorio.ItensCot_temp

        Try

            Dim ent As New Repositorio.ItensCot_temp

            With ent
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                .Where.Insumo_temp.Value = codigoInsumo
                .Where.Cotacao_temp.Value = numeroCotacao
                ' Sorts by justification text descending. On SQL Server NULL sorts lowest, so rows
                ' with a NULL justification come last.
                .Query.AddOrderBy("JustificativaExt_temp", DAL.WhereParameter.Dir.DESC)

                ' All four Where values are combined with AND, and the sort applies to the loaded
                ' rows.
                .Query.Load("AND")
            End With

            Return ent

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same query as the method above, but scoped to one order number instead of one quotation. An
    ''' item can appear on several lines of the order, so more than one row may come back.
    ''' </summary>
    Public Function ConsultarItemPedidoPorInsumoDoPedido(ByVal codigoEmpresa As Integer,
                                                         ByVal codigoObra As String,
                                                         ByVal codigoInsumo As String,
                                                         ByVal numeroPedido As Integer) As Repositorio.ItensCot_temp

        Try

            Dim ent As New Repositorio.ItensCot_temp

            With ent
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                .Where.Insumo_temp.Value = codigoInsumo
                .Where.NumPedido_temp.Value = numeroPedido
                ' Descending justification order, as above, so rows with a NULL justification are
                ' placed last.
                .Query.AddOrderBy("JustificativaExt_temp", DAL.WhereParameter.Dir.DESC)

                .Query.Load("AND")
            End With

            Return ent

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

End Class
