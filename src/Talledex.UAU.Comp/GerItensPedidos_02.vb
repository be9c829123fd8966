' Reads and writes order items that come from quotations, kept in two parallel tables: one for
' materials (ItensCot_temp) and one for services (ItensCotServ_temp). The lookup methods build SQL
' text with String.Format, doubling single quotes in string arguments, and pass it to
' loadDefaultView. Other lookups use the repository's Where/Query.Load or LoadByPrimaryKey
' instead. ValidarItemPedidoConfirmadoSemAprov chooses the material or service lookup by item type
' and turns any row it gets back into a failure message. The two save methods first replace zero
' or empty values with null, then look the row up by key and either Alter it or Insert it. Two
' delivery-date helpers decide whether a date must be recalculated and compute the new date from a
' day offset.
Imports UAUADODB
Imports Talledex.UAU.Repositorio

Partial Public Class GerItensPedidos
    Inherits _GerItensPedidos

    ''' <summary>
    ''' Returns the items of one quotation joined to their order, company and site, reading the
    ''' material table when blnCotMaterial is True and the service table otherwise. Both queries use
    ''' the same column aliases, so a caller can read either result the same way. Only rows that are
    ''' not excluded, are confirmed, are at stage 5 and have a quotation number above zero come
    ''' back. Inner joins drop items with no matching order, company or site row, while left joins
    ''' keep items that have no description or category row.
    ''' </summary>
    Public Function ConsultarItensDePedidoPorCotacao(empresa As Integer, obra As String, numCotacao As Integer, blnCotMaterial As Boolean) As ItensCot_temp
        Dim rItensDePedido As New ItensCot_temp
        Dim strCmd As New System.Text.StringBuilder
        Try
            If blnCotMaterial = True Then
                ' ValorTotalItem is quantity times price rounded to two places, e.g. 2.5 × 3.333 =
                ' 8.3325 gives 8.33. DtPedido is converted to text in style 103 (dd/mm/yyyy) and
                ' back, which drops the time of day. HoraPedido keeps only that time as hh:mi:ss
                ' (style 108). Only obra is quoted and has its apostrophes doubled, because
                ' empresa and numCotacao are integers and are written into the text directly.
                strCmd.AppendLine(String.Format("SELECT 
                                       Anexos_temp                               As Anexos,
                                       Empresa_temp                              As EmpresaItemPed, 
                                       Obra_temp                                 As ObraItemPed,
	                                    ItemPed_Temp                              As ItemPed,
                                       Pedidos.Tipo_ped                          As TipoPed, 
	                                    NumPedido_temp                            As NumPed,
	                                    Insumo_temp                               As CompInsItemPed, 
	                                    InsumosGeral.Descr_ins                    As DescItemPed, 
	                                    NumContServico_temp                       As NumContratoItemPed,
	                                    Unid_temp                                 As UnidItemPed,
	                                    QtdeCot_temp                              As QtdeItemPed,
	                                    PrecoOrc_temp                             As PrecoItemPed,
	                                    Especificacao_temp                        As EspecificacaoItemPed,
	                                    OBS_temp                                  As ObsItemPed,
	                                    ObsPedido_ped                             As ObsPedido,
	                                    ROUND((QtdeCot_temp * PrecoOrc_temp), 2)  As ValorTotalItem,
	                                    DtEntrega_temp                            As DtInicioPedido,
	                                    Categ_temp                                As CategItemPed,
	                                    Desc_cger                                 As DescCategItemPed,
	                                    Quem_ped                                  As UsrPed,
	                                    CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103) As DtPedido,
                                       CONVERT(varchar,DtPedido_Ped,108)         As HoraPedido
                             FROM ItensCot_temp
	                                 INNER JOIN Pedidos	
		                                    ON Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp
		                                   AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp
		                                   AND Pedidos.cod_ped = ItensCot_temp.NumPedido_temp
	                                 INNER JOIN Empresas
                                          ON Empresas.Codigo_emp = ItensCot_temp.Empresa_temp
                                    INNER JOIN Obras
                                          ON Obras.Empresa_obr = ItensCot_temp.Empresa_temp
                                         AND Obras.Cod_obr = ItensCot_temp.Obra_temp
	                                 LEFT JOIN InsumosGeral
		                                    ON InsumosGeral.Cod_ins = ItensCot_temp.Insumo_temp
	                                 LEFT JOIN CategoriasDeInsumo
                                          ON  CategoriasDeInsumo.Codigo_cger = ItensCot_temp.Categ_temp
	                            WHERE ItensCot_temp.Excluido_temp = 0
                                 AND ItensCot_temp.Cotacao_temp > 0
                                 AND ItensCot_temp.Confirmado_temp = 1
							            AND ItensCot_temp.Estagio_temp = 5
                                 AND ItensCot_temp.Empresa_temp = {0}
                                 AND ItensCot_temp.Obra_temp = '{1}'
                                 AND ItensCot_temp.Cotacao_temp = {2}", empresa, Replace(obra, "'", "''"), numCotacao))
            Else
                ' In the service branch, the description comes from Composicoes and the start date
                ' from DtInicio_ServTemp. Both category columns are empty string constants, so the
                ' result keeps the same shape as the material branch.
                strCmd.AppendLine(String.Format("SELECT 
                                        Anexos_ServTemp                           As Anexos,
                                        Empresa_ServTemp                          As EmpresaItemPed, 
                                        Obra_ServTemp                             As ObraItemPed,
	                                     ItemPed_ServTemp                          As ItemPed,
                                        Pedidos.Tipo_ped                          As TipoPed, 
	                                     NumPedido_ServTemp                        As NumPed,
	                                     Serv_ServTemp                             As CompInsItemPed, 
	                                     Descr_comp                                As DescItemPed, 
	                                     Contrato_ServTemp                         As NumContratoItemPed,
	                                     Unid_ServTemp                             As UnidItemPed,
	                                     QtdeCot_ServTemp                          As QtdeItemPed,
	                                     PrecoOrc_ServTemp                         As PrecoItemPed,
	                                     Especificacao_ServTemp                    As EspecificacaoItemPed,
	                                     OBS_ServTemp                              As ObsItemPed,
	                                     ObsPedido_ped                             As ObsPedido,
	                                     ROUND((QtdeCot_ServTemp  * PrecoOrc_ServTemp ), 2)  As ValorTotalItem,
	                                     DtInicio_ServTemp                         As DtInicioPedido,
	                                     ''                                        As CategItemPed,
	                                     ''                                        As DescCategItemPed,
	                                     Quem_ped                                  As UsrPed,
	                                     CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103) As DtPedido,
                                        CONVERT(varchar,DtPedido_Ped,108)         As HoraPedido
                                FROM ItensCotServ_temp
	                               INNER JOIN Pedidos	
		                               ON Pedidos.Empresa_ped = ItensCotServ_temp.Empresa_ServTemp
		                              AND Pedidos.Obra_ped = ItensCotServ_temp.Obra_ServTemp
		                              AND Pedidos.cod_ped = ItensCotServ_temp.NumPedido_ServTemp
	                               INNER JOIN Empresas
                                     ON Empresas.Codigo_emp = ItensCotServ_temp.Empresa_ServTemp
                                  INNER JOIN Obras
                                     ON Obras.Empresa_obr = ItensCotServ_temp.Empresa_ServTemp
                                    AND Obras.Cod_obr = ItensCotServ_temp.Obra_ServTemp
	                               LEFT JOIN Composicoes
		                              ON Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp
                                 WHERE ItensCotServ_temp.Excluido_ServTemp = 0
                                    AND ItensCotServ_temp.Cotacao_ServTemp > 0
                                    AND ItensCotServ_temp.Confirmado_ServTemp = 1
							               AND ItensCotServ_temp.Estagio_ServTemp = 5
                                    AND ItensCotServ_temp.Empresa_ServTemp = {0}
                                    AND ItensCotServ_temp.Obra_ServTemp = '{1}'
                                    AND ItensCotServ_temp.Cotacao_ServTemp = {2}", empresa, Replace(obra, "'", "''"), numCotacao))
            End If

            ' Runs the assembled text and fills the object's DefaultView, which is where callers
            ' read the aliased columns.
            rItensDePedido.loadDefaultView(strCmd.ToString)

            ConsultarItensDePedidoPorCotacao = rItensDePedido
        Catch ex As Exception
            ' The catch blocks in this class only rethrow, so any database error reaches the
            ' caller unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds a confirmed, non-excluded service item of one order that has no approval with an
    ''' approving user. The LEFT JOIN combined with UsrAprov_ApPedS IS NULL matches both when no
    ''' approval row exists and when the row exists but its user is null. Because Composicoes is an
    ''' inner join, a service code missing from Composicoes returns nothing. The aliases Empresa,
    ''' Obra, Pedido, Coditem and DescItem match the material query, so the validator reads either
    ''' one with the same field names.
    ''' </summary>
    Public Function ConsultarItemPedidoServicoConfirmadoSemAprov(empresa As Integer, obra As String, pedido As Integer, servico As String) As ItensCotServ_temp
        Dim rItensServTemp As New ItensCotServ_temp

        Dim strCmd As String = String.Empty

        Try
            strCmd = String.Format("SELECT icst.Empresa_ServTemp Empresa,
                           e.Desc_emp,
                           icst.Obra_ServTemp Obra,
                           o.descr_obr,
                           icst.NumPedido_ServTemp Pedido,
                           icst.Serv_ServTemp Coditem,
                           c.Descr_comp DescItem
                      FROM ItensCotServ_temp icst
                 LEFT JOIN AprovacaoPedServ aps
	                    ON icst.Empresa_ServTemp = aps.Empresa_ApPedS
                       AND icst.Obra_ServTemp = aps.Obra_ApPedS
		               AND icst.NumPedido_ServTemp = aps.NumPedido_ApPedS
		               AND icst.Serv_ServTemp = aps.Serv_ApPedS
		            INNER JOIN Empresas e
		               ON icst.Empresa_ServTemp = e.Codigo_emp
		            INNER JOIN Obras o
		               ON icst.Empresa_ServTemp = O.Empresa_obr
		               AND icst.Obra_ServTemp = O.cod_obr
		            INNER JOIN Composicoes c 
		                ON c.Cod_comp = icst.Serv_ServTemp
                     WHERE icst.Empresa_ServTemp = {0}
                       AND icst.Obra_ServTemp = '{1}'
                       AND icst.NumPedido_ServTemp = {2}
                       AND icst.Serv_ServTemp = '{3}'
                       AND icst.Confirmado_ServTemp = 1
                       AND icst.Excluido_Servtemp = 0
                       AND aps.UsrAprov_ApPedS IS NULL", empresa, Replace(obra, "'", "''"), pedido, Replace(servico, "'", "''"))

            rItensServTemp.loadDefaultView(strCmd)

            Return rItensServTemp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the material version of the lookup above. The approval join also matches the item
    ''' number (ItemPed), and the inner joins require both an InsumosGeral row and a Pedidos row for
    ''' the order. If either is missing, the item is not reported.
    ''' </summary>
    Public Function ConsultarItemPedidoMaterialConfirmadoSemAprov(empresa As Integer, obra As String, pedido As Integer, insumo As String) As ItensCot_temp
        Dim rItensCotTemp As New ItensCot_temp

        Dim strCmd As String = String.Empty

        Try
            strCmd = String.Format("SELECT ict.Empresa_temp Empresa,
                           e.Desc_emp,
                           ict.Obra_temp Obra,
                           o.descr_obr,
                           ict.NumPedido_temp Pedido,
                           ict.Insumo_temp Coditem,
                           ig.Descr_ins DescItem
                      FROM ItensCot_temp ict
                   LEFT JOIN AprovacaoPedMat apm
	                    ON ict.Empresa_temp = apm.Empresa_ApPedM
		               AND ict.Obra_temp = apm.Obra_ApPedM
		               AND ict.Insumo_temp = apm.Insumo_ApPedM
		               AND ict.NumPedido_temp = apm.NumPedido_ApPedM
		               AND ict.ItemPed_Temp = apm.ItemPed_ApPedM
                   INNER JOIN Empresas e
	                    ON ict.Empresa_temp = e.Codigo_emp
                   INNER JOIN Obras o
	                    ON ict.Empresa_temp = o.Empresa_obr
		               AND ict.Obra_temp = o.cod_obr
                   INNER JOIN InsumosGeral ig
	                    ON ig.Cod_ins = ict.Insumo_temp
                   INNER JOIN Pedidos p
	                    ON p.Empresa_ped = ict.Empresa_temp
		               AND p.Obra_ped = ict.Obra_temp
		               AND p.cod_ped = ict.NumPedido_temp
                     WHERE ict.Empresa_temp = {0}
                       AND ict.Obra_temp = '{1}'
                       AND ict.NumPedido_temp = {2}
                       AND ict.Insumo_temp = '{3}'
                       AND ict.Confirmado_temp = 1
                       AND ict.Excluido_temp = 0
                       AND apm.UsrAprov_ApPedM IS NULL", empresa, Replace(obra, "'", "''"), pedido, Replace(insumo, "'", "''"))

            rItensCotTemp.loadDefaultView(strCmd)

            Return rItensCotTemp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks one order item for the "confirmed but not approved" state. coditem is the material
    ''' code when tipoItem is Material, and the service code for any other value. The result fails
    ''' only when the matching lookup returns a row.
    ''' </summary>
    Public Function ValidarItemPedidoConfirmadoSemAprov(empresa As Integer, obra As String, pedido As Integer, coditem As String, tipoItem As EnumTipoItemPedido) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim rsItem As Recordset
        Try
            ' Success starts as True, so a lookup that returns no row counts as a valid item.
            resultado.Sucesso = True
            If tipoItem = EnumTipoItemPedido.Material Then
                rsItem = ConsultarItemPedidoMaterialConfirmadoSemAprov(empresa, obra, pedido, coditem).DefaultView
            Else
                rsItem = ConsultarItemPedidoServicoConfirmadoSemAprov(empresa, obra, pedido, coditem).DefaultView
            End If

            ' Not EOF means at least one row came back. Only the first row's fields go into the
            ' message, even if several rows match.
            If Not rsItem.EOF Then
                resultado.AddMensagem("O item do pedido está confirmado, mas não possui registro de aprovação. Informe a inconsistência ao suporte UAU!" & vbCrLf & vbCrLf &
                                      String.Format("Empresa: {0} - {1}", rsItem.Fields("empresa").Value, rsItem.Fields("Desc_emp").Value) & vbCrLf &
                                      String.Format("Obra: {0} - {1}", rsItem.Fields("Obra").Value, rsItem.Fields("descr_obr").Value) & vbCrLf &
                                      String.Format("Pedido: {0}", rsItem.Fields("Pedido").Value) & vbCrLf &
                                      String.Format("Item: {0} - {1}", rsItem.Fields("Coditem").Value, rsItem.Fields("DescItem").Value))

                ' Success is set to False only after the message is added, so a failed result
                ' always carries the details of the company, site, order and item.
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

   ''' <summary>
   ''' Returns True only when three things hold: the site's supply record exists, its
   ''' RecalculaDataEnt_obrSup flag is set, and either the company setting equals "0" or
   ''' itemConfirmado is True. For example, with the flag set and the setting "1", an unconfirmed
   ''' item gives False and a confirmed one gives True. With no supply row, the result is False
   ''' whatever the other inputs are.
   ''' </summary>
   Public Function PrecisaAlterarDataEntrega(codigoEmpresa As Integer, codigoObra As String, itemConfirmado As Boolean) As Boolean
    Dim gerConfig As New GerConfiguracoesUAU
    Dim gerObras As New GerObras
    Dim objObraSup As New Repositorio.ObraSuprimentos
    Dim objConfig As New Repositorio.ConfigEmpresas

    Try

        PrecisaAlterarDataEntrega = False

        objObraSup = gerObras.ConsultarObraSuprimentosPorChave(codigoEmpresa, codigoObra)

        ' Reads one company setting by the string key, with 0 passed for the other two key parts.
        ' Only its Valor_cfg text is compared below.
        objConfig = gerConfig.ConsultarConfigEmpresaPorChave(codigoEmpresa, 0, "wstrconfirmacot", 0)

        ' RowCount is checked first, so the flag is read only when a supply row was loaded.
        If objObraSup.RowCount > 0 Then
            If objObraSup.RecalculaDataEnt_obrSup Then
                If objConfig.Valor_cfg = "0" Or itemConfirmado = True Then
                    PrecisaAlterarDataEntrega = True
                End If
            End If
        End If


    Catch ex As Exception
        Throw
    End Try

End Function

''' <summary>
''' Moves a delivery date forward to the material's lead time when needed. The offset is Compra_ins
''' days counted from today, not from dataAtual, and the later of the two dates is returned. For
''' example, with today as day 10 and Compra_ins 5, the computed date is day 15: a dataAtual of day
''' 12 becomes day 15, while day 20 stays day 20.
''' </summary>
Public Function RecalcularDataEntrega(dataAtual As DateTime, codigoInsumo As String) As DateTime
    Dim gerInsumos As New GerInsumosGeral
    Dim rInsumos As New Repositorio.InsumosGeral
    Dim qtdDiasOffSet As Double
    Dim dataCalc As DateTime

    Try

        'Recuperar suprimento do insumo
        rInsumos = gerInsumos.ConsultarInsumosGeralPorChave(codigoInsumo)

        ' A Compra_ins of zero means no lead time, so dataAtual is returned unchanged.
        If rInsumos.Compra_ins <> 0 Then

            qtdDiasOffSet = rInsumos.Compra_ins
            dataCalc = DateAdd(DateInterval.Day, qtdDiasOffSet, Date.Today)

            ' Date.Today has a time of midnight, so a dataAtual on the computed day but later in
            ' that day is kept as it is.
            If dataAtual < dataCalc Then
                Return dataCalc
            End If

        End If

        Return dataAtual

    Catch ex As Exception
        Throw
    End Try
End Function

    ''' <summary>
    ''' Saves a material order item as an update when its key already exists, or an insert when it
    ''' does not. The normalized copy supplies both the key and the saved values. The only return
    ''' path comes after the save, so a returned result always has Sucesso True, and any failure
    ''' arrives as an exception instead.
    ''' </summary>
    Public Function GravarItemPedido(Info As ItensCot_tempInfo) As ResultadoExecucao
        Dim r As New ItensCot_temp
        Dim rinfo As New ItensCot_tempInfo
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            'Este método corrige valores inseridos na base de dados como 0.
            'Alguns clientes utilizam valores 0 nas colunas que permitem null nas tabelas de itens de pedidos
            'isto interfere no modo de cálculo do UAU e resultados de fórmulas envolvendo estas colunas
            rinfo = CorrigirValorEmColunasQuePermitemNullItemPedido(Info)

            ' The key order here is company, material, item number, order number, site, which is
            ' the order the lookup expects its arguments in.
            r = ConsultarItemPedidoPorChave(rinfo.Empresa_temp, rinfo.Insumo_temp, rinfo.ItemPed_Temp, rinfo.NumPedido_temp, rinfo.Obra_temp)

            If r.RowCount > 0 Then
                r.Alter(rinfo)
            Else
                r.Insert(rinfo)
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every material item of one order, with the three equality filters joined by AND. There
    ''' is no filter on exclusion or confirmation, so excluded and unconfirmed items are included.
    ''' </summary>
    Public Function ConsultarTodosItensDePedidoPorPedido(Empresa As Integer, Obra As String, NumPedido As Integer) As ItensCot_temp
        Try
            Dim rItensDePedido As New ItensCot_temp
            rItensDePedido.Where.Empresa_temp.Value = Empresa
            rItensDePedido.Where.Obra_temp.Value = Obra
            rItensDePedido.Where.NumPedido_temp.Value = NumPedido
            rItensDePedido.Query.Load("AND")
            Return rItensDePedido
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the service version of the load above, with the same three filters and no status
    ''' filter.
    ''' </summary>
    Public Function ConsultarTodosItensDePedidoServicoPorPedido(Empresa As Integer, Obra As String, NumPedido As Integer) As ItensCotServ_temp
        Try
            Dim rItensDePedidoServ As New ItensCotServ_temp
            rItensDePedidoServ.Where.Empresa_ServTemp.Value = Empresa
            rItensDePedidoServ.Where.Obra_ServTemp.Value = Obra
            rItensDePedidoServ.Where.NumPedido_ServTemp.Value = NumPedido
            rItensDePedidoServ.Query.Load("AND")
            Return rItensDePedidoServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a service item by primary key, with arguments in the order company, order, site,
    ''' service. The caller checks RowCount to tell whether a row was found.
    ''' </summary>
    Public Function ConsultarItemPedidoDeServicoPorChave(codigoEmpresa As Integer, numeroPedido As Integer, codigoObra As String, codigoServico As String) As ItensCotServ_temp
        Dim itens As New ItensCotServ_temp
        Try
            itens.LoadByPrimaryKey(codigoEmpresa, numeroPedido, codigoObra, codigoServico)
            Return itens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves a service order item as an update or an insert, in the same way as the material save.
    ''' The key comes from Info while the values come from infoCopia. These are the same object,
    ''' because the normalizer changes Info in place and returns it, and none of the key columns are
    ''' among those it sets to null.
    ''' </summary>
    Public Function GravarItemPedidoDeServico(Info As ItensCotServ_tempInfo) As ResultadoExecucao
        Dim itemCotacao As New ItensCotServ_temp
        Dim infoCopia As New ItensCotServ_tempInfo
        Dim resultado As New ResultadoExecucao
        ' Sucesso is False only until the save completes. Every failure is rethrown, so a returned
        ' result is always successful.
        resultado.Sucesso = False

        Try
            infoCopia = CorrigirCamposNullItensCotServTemp(Info)

            itemCotacao = ConsultarItemPedidoDeServicoPorChave(Info.Empresa_ServTemp, Info.NumPedido_ServTemp, Info.Obra_ServTemp, Info.Serv_ServTemp)

            If itemCotacao.RowCount > 0 Then
                itemCotacao.Alter(infoCopia)
            Else
                itemCotacao.Insert(infoCopia)
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets nullable service-item columns to null when they hold an "empty" value: 0 for numbers,
    ''' an empty string for text, and Date.MinValue for dates. It changes the object it receives and
    ''' returns that same reference. Each column is checked for null before its value is read, so
    ''' the typed property is read only when a value is present.
    ''' </summary>
    Public Function CorrigirCamposNullItensCotServTemp(Info As ItensCotServ_tempInfo) As ItensCotServ_tempInfo
        Try

            If Not Info.IsColumnNull("Cotacao_ServTemp") Then
                If Info.Cotacao_ServTemp = 0 Then
                    Info.SetColumnNull("Cotacao_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("Unid_ServTemp") Then
                If Info.Unid_ServTemp = "" Then
                    Info.SetColumnNull("Unid_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("Unid_ServTemp") Then
                If Info.Unid_ServTemp = "" Then
                    Info.SetColumnNull("Unid_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("QuemConf_ServTemp") Then
                If Info.QuemConf_ServTemp = "" Then
                    Info.SetColumnNull("QuemConf_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("DataConf_ServTemp") Then
                ' Date.MinValue is the default of an unset DateTime, so here it is treated as "no
                ' date", the same as null.
                If Info.DataConf_ServTemp.Equals(Date.MinValue) Then
                    Info.SetColumnNull("DataConf_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("Data_ServTemp") Then
                If Info.Data_ServTemp.Equals(Date.MinValue) Then
                    Info.SetColumnNull("Data_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("DataAlt_ServTemp") Then
                If Info.DataAlt_ServTemp.Equals(Date.MinValue) Then
                    Info.SetColumnNull("DataAlt_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("DataDel_Servtemp") Then
                If Info.DataDel_Servtemp.Equals(Date.MinValue) Then
                    Info.SetColumnNull("DataDel_Servtemp")
                End If
            End If

            If Not Info.IsColumnNull("MesPl_ServTemp") Then
                If Info.MesPl_ServTemp.Equals(Date.MinValue) Then
                    Info.SetColumnNull("MesPl_ServTemp")
                End If
            End If

            ' Anexos_ServTemp is also selected as Anexos by the quotation query, so a zero here is
            ' stored as null rather than 0.
            If Not Info.IsColumnNull("Anexos_ServTemp") Then
                If Info.Anexos_ServTemp = 0 Then
                    Info.SetColumnNull("Anexos_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("ItemOrca_ServTemp") Then
                ' AndAlso makes CDbl run only for numeric text. For example, "0" or "00" becomes
                ' null, while a non-numeric value such as "A1" is left as it is.
                If IsNumeric(Info.ItemOrca_ServTemp) AndAlso CDbl(Info.ItemOrca_ServTemp) = 0 Then
                    Info.SetColumnNull("ItemOrca_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("ProdPl_ServTemp") Then
                If Info.ProdPl_ServTemp = 0 Then
                    Info.SetColumnNull("ProdPl_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("ContratoPl_ServTemp") Then
                If Info.ContratoPl_ServTemp = 0 Then
                    Info.SetColumnNull("ContratoPl_ServTemp")
                End If
            End If

            ' Contrato_ServTemp feeds NumContratoItemPed in the quotation query, so after this
            ' step an item with no contract reads null there, not 0.
            If Not Info.IsColumnNull("Contrato_ServTemp") Then
                If Info.Contrato_ServTemp = 0 Then
                    Info.SetColumnNull("Contrato_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("NumAditivo_ServTemp") Then
                If Info.NumAditivo_ServTemp = 0 Then
                    Info.SetColumnNull("NumAditivo_ServTemp")
                End If
            End If

            If Not Info.IsColumnNull("CategMovFin_ServTemp") Then
                If Info.CategMovFin_ServTemp = "" Then
                    Info.SetColumnNull("CategMovFin_ServTemp")
                End If
            End If

            ' The returned reference is the same instance passed in, so the caller's Info object
            ' already holds these changes.
            Return Info
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
