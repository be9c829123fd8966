' Builds the data for reusing discarded quantities of service purchases, and queries the discarded
' quantities of product purchases. MontarDadosReaproveitamentoQtdeDescartadaDeServico reads the
' discarded service rows from ConsultarItensCompraDeServicoComQtdeDescartada. For each row it
' fetches the request, the temporary service item and its SI links, and rewrites the item quantity
' with the discarded amount. When the class field _ListQtdeItemPedidoDescartadoReaprov has entries
' matching a row's key, their total replaces the quantity the query computed.
' ConsultarItensCompraComQtdeDescartada computes the same discarded quantity for product items in
' one SQL statement built by string formatting.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.IO
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.GerCotacao
Imports Talledex.UAU.Comp.Suprimentos.GeracaoPedido.Helper
Imports Talledex.UAU.Comp.Utilities

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Returns three flat lists (requests, temporary service items, SI links), filled row by row
    ''' from the discarded-quantity query. The optional pedido defaults to Nothing, which for
    ''' Integer is 0 and means no filter by request.
    ''' </summary>
    Public Function MontarDadosReaproveitamentoQtdeDescartadaDeServico(empresa As Short, obra As String, cotacao As Integer,
                                                                       ordemCompra As Integer, Optional pedido As Integer = Nothing,
                                                                       Optional insumo As String = "") As Comp.Suprimentos.ListaCompraDeServicoDescartada.CompraDeServicoDescartada
        Dim compraDeServicoDescartada As Comp.Suprimentos.ListaCompraDeServicoDescartada.CompraDeServicoDescartada = New Comp.Suprimentos.ListaCompraDeServicoDescartada.CompraDeServicoDescartada()
        Dim itemPedidoServDescartadoTemp As ItensCotServ_temp
        Dim gerItensPedidos As New GerItensPedidos
        Dim lsPedidos As List(Of PedidosInfo)
        Dim lsItensPedidosDeServicos As List(Of ItensCotServ_tempInfo)
        Dim lsSiItemPedido As List(Of ItemPedSIInfo)
        Dim pedidoInfo As PedidosInfo = New PedidosInfo
        Dim formatoDecimalPersonalizado As String = String.Empty
        Dim gerCotacoes As New GerCotacao
        ' Assigned only inside the check on _ListQtdeItemPedidoDescartadoReaprov, so it stays 0
        ' for every row when that list is Nothing or empty.
        Dim qtdeDescartada As Double = 0
        Dim qtdeFormatada As Double = 0
        ' Holds "Empresa|Obra" keys so that a request is added to listPedidos only for the first
        ' row of each company and site pair.
        Dim pedidosAdicionados As New HashSet(Of String)

        Try

            ' The query returns only rows whose discarded quantity is positive, so every row
            ' handled below has something to reuse. Arguments are passed by position, with insumo
            ' before pedido.
            Dim recCompra = ConsultarItensCompraDeServicoComQtdeDescartada(empresa, obra, cotacao, ordemCompra, insumo, pedido)

            ' The lists are created before the loop, so an empty query still yields an object with
            ' three empty, non-null lists.
            compraDeServicoDescartada.listPedidos = New List(Of PedidosInfo)
            compraDeServicoDescartada.listItensPedidosDeServico = New List(Of ItensCotServ_tempInfo)
            compraDeServicoDescartada.listSiItemPed = New List(Of ItemPedSIInfo)


            ' With no rows the loop is skipped and the empty result is returned.
            If recCompra.RowCount > 0 Then
                While Not recCompra.DefaultView.EOF

                    ' Todos os itens ou o pedido selecionado do simulado serão enviados
                    lsPedidos = New List(Of PedidosInfo)
                    ' These per-row lists are recreated on every pass and appended to the result
                    ' at the end of the pass.
                    lsItensPedidosDeServicos = New List(Of ItensCotServ_tempInfo)
                    lsSiItemPedido = New List(Of ItemPedSIInfo)

                    ' Builds a .NET numeric format from the request's quantity decimal places. For
                    ' example, QtdeCasasDec 2 gives "N2".
                    formatoDecimalPersonalizado = "N" & recCompra.GetColumn("QtdeCasasDec")

                    ' The request is looked up on every row, even when its company and site key
                    ' was already added.
                    pedidoInfo = gerCotacoes.ConsultarPedidoPorChave(CShort(recCompra.GetColumn("Empresa")), CStr(recCompra.GetColumn("Obra")), CInt(recCompra.GetColumn("Pedido"))).GetInfoData()

                    ' HashSet.Add returns False for a key already present, so a repeated pair
                    ' skips the Add below.
                    If pedidosAdicionados.Add(CStr(recCompra.GetColumn("Empresa")) & "|" & CStr(recCompra.GetColumn("Obra"))) Then
                        lsPedidos.Add(pedidoInfo)
                    End If

                    ' Guards against both Nothing and an empty list before the LINQ query runs.
                    If If(_ListQtdeItemPedidoDescartadoReaprov IsNot Nothing, _ListQtdeItemPedidoDescartadoReaprov.Count > 0, False) Then
                        ' Sums every reuse entry matching the row on order, company, quote, site,
                        ' input, request and request item. For example, matching entries of 2 and
                        ' 3 give 5. When nothing matches, Sum returns 0.
                        qtdeDescartada = _ListQtdeItemPedidoDescartadoReaprov.Where(Function(x) x.OrdemCompra_temp = CInt(recCompra.GetColumn("OrdemCompra")) AndAlso
                                                                                                     x.Empresa_temp = CShort(recCompra.GetColumn("Empresa")) AndAlso
                                                                                                     x.Cotacao_temp = CInt(recCompra.GetColumn("Cotacao")) AndAlso
                                                                                                     x.Obra_temp = CStr(recCompra.GetColumn("Obra")) AndAlso
                                                                                                     x.Insumo_temp = CStr(recCompra.GetColumn("Insumo")) AndAlso
                                                                                                     x.NumPedido_temp = CInt(recCompra.GetColumn("Pedido")) AndAlso
                                                                                                     x.ItemPed_Temp = CInt(recCompra.GetColumn("ItemPedido"))).Select(Function(list) list).Sum(Function(x) x.Qtde_temp)
                    End If

                    ' A zero total, including the case of no matching entries, falls back to the
                    ' QtdeDescartada computed by the query.
                    If qtdeDescartada = 0 Then
                        qtdeFormatada = CDbl(recCompra.GetColumn("QtdeDescartada"))
                    Else
                        qtdeFormatada = qtdeDescartada
                    End If

                    ' Rounds to the request's decimal places by formatting and parsing back, both
                    ' in the current culture. For example, 3.14159 with "N2" becomes "3.14" and
                    ' then 3.14.
                    qtdeFormatada = CDbl(qtdeFormatada.ToString(formatoDecimalPersonalizado))
                    ' Fetches the temporary service item of this request for the row's quote and
                    ' service. The request number is passed as a string.
                    itemPedidoServDescartadoTemp = gerItensPedidos.ConsultarItensPedidoDeServicoNaCotacaoPorNumeroPed(CInt(recCompra.GetColumn("Empresa")), CStr(recCompra.GetColumn("Obra")),
                                                                                                                CInt(recCompra.GetColumn("Cotacao")), CStr(recCompra.GetColumn("Insumo")), CStr(recCompra.GetColumn("Pedido")))

                    Dim infoItemPed = New ItensCotServ_tempInfo

                    ' Replaces the empty object created just above with the looked-up item's data.
                    infoItemPed = itemPedidoServDescartadoTemp.GetInfoData()
                    ' Both the requested and the quoted quantity become the discarded amount.
                    infoItemPed.Qtde_ServTemp = qtdeFormatada
                    infoItemPed.QtdeCot_ServTemp = qtdeFormatada
                    ' Stage and quote are set to 0, so the copy carries no quote number.
                    infoItemPed.Estagio_ServTemp = 0
                    infoItemPed.Cotacao_ServTemp = 0

                    lsItensPedidosDeServicos.Add(infoItemPed)

                    ' Looks up the SI link of the original request item using the key copied from
                    ' the looked-up item.
                    Dim siItemPedido As ItemPedSI = ConsultarSiDoItemDePedidoPorCompra(infoItemPed.Empresa_ServTemp, infoItemPed.Obra_ServTemp, infoItemPed.Serv_ServTemp, infoItemPed.NumPedido_ServTemp)

                    ' Passes the looked-up item's quoted quantity together with the new quantity
                    ' and item number, and adds every link returned.
                    lsSiItemPedido.AddRange(MontarListaDeSiItemCompraParaSerInserido(siItemPedido, itemPedidoServDescartadoTemp.QtdeCot_ServTemp, qtdeFormatada, infoItemPed.ItemPed_ServTemp))

                    compraDeServicoDescartada.listPedidos.AddRange(lsPedidos)
                    compraDeServicoDescartada.listItensPedidosDeServico.AddRange(lsItensPedidosDeServicos)
                    compraDeServicoDescartada.listSiItemPed.AddRange(lsSiItemPedido)
                    ' Moves the cursor forward. Without this the EOF test never turns true and the
                    ' loop never ends.
                    recCompra.DefaultView.MoveNext()
                End While
            End If

            Return compraDeServicoDescartada
        Catch ex As Exception
            ' Rethrows with the original stack. Nothing is rolled back here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Product counterpart of the service query. It reads ItensCot_temp and ItensSimuladosConf,
    ''' skips requests of type 2 and 5, and returns only items with a positive discarded quantity.
    ''' The caller must pass insumo non-Nothing, because Equals is called on it.
    ''' </summary>
    Public Overloads Function ConsultarItensCompraComQtdeDescartada(empresa As Short, obra As String, cotacao As Integer, ordemCompra As Integer, Optional insumo As String = "", Optional pedido As Integer = Nothing) As ItensCot_temp
        Dim itensCotTempInfo As New ItensCot_temp
        Dim sql As New StringBuilder
        Try
            ' For each temporary item, the inner query takes the newest non-origin-6 order of the
            ' quote from the simulated supplier. Items whose simulation is not approved
            ' (Aprovado_Simc other than 2) get no row from CROSS APPLY and are dropped.
            ' PercPropItemPedido is the item's share of the quote's non-deleted quantity for that
            ' input. The discarded quantity applies that share. Worked example: quoted 100, item
            ' 30 of 120 gives 0.25. Entries of 40 give 10. With no stock the result is 25 - 10 =
            ' 15, and after 5 reused it is 10, which passes the filter. Apostrophes in obra are
            ' doubled. A Nothing obra is formatted as an empty string.
            sql.Append(String.Format(" SELECT Tab.Empresa,
                                 Tab.Obra,
                                 Tab.Cotacao,
                                 Tab.OrdemCompra,
                                 Tab.Pedido,
                                 Tab.ItemPedido,
                                 Tab.Insumo,
                                 Tab.QtdeCasasDec,
                                 Tab.PrecoCasaDec,
                                 Tab.QtdePedido,
                                 (Tab.QtdeCotacao * Tab.PercPropItemPedido) AS QtdeCotacao,
                                 (Tab.QtdeEntrada * Tab.PercPropItemPedido) AS QtdeEntrada,
                                 Tab.QtdeEstoque,
                                 Tab.PercPropItemPedido,
                                 COALESCE(CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEntrada) > 0 THEN 
                                                    CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 THEN
                                                        COALESCE(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0) - (Tab.PercPropItemPedido * Tab.QtdeEntrada)
                                                    ELSE
                                                        0
                                                    END
                                                  ELSE CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 AND Tab.OrdemCompra > 0 THEN
                                                                COALESCE(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0)
                                                       ELSE
                                                                0
                                                       END
                                          END, 0) - ISNULL(QuantidadeReaproveitada, 0) AS QtdeDescartada, 
                                 ISNULL(QuantidadeReaproveitada, 0) AS QuantidadeReaproveitada
                            FROM   (
                                    SELECT ItensCot_temp.Empresa_temp AS Empresa,
                                            ItensCot_temp.Obra_temp AS Obra,
                                            ItensCot_temp.Cotacao_temp AS Cotacao,
                                            OrdemCompra.NumeroOC_Ocp AS OrdemCompra,
                                            ItensCot_temp.NumPedido_temp AS Pedido,
                                            ItensCot_temp.ItemPed_Temp AS ItemPedido,
                                            ItensCot_temp.Insumo_temp AS Insumo,
                                            ItensCot_temp.Qtde_temp AS QtdePedido,
                                            ItensSimuladosConf.QtdeSimu_Simc AS QtdeCotacao,
                                            Pedidos.CasaDecQtde_Ped AS QtdeCasasDec,
                                            Pedidos.CasaDecPreco_Ped AS PrecoCasaDec,
                                            COALESCE(
                                                (
                                                    SELECT SUM(Qtde_ent) AS Qtde_ent
                                                    FROM   Entrada
                                                    WHERE  Empresa_ent = Empresa_Simc
                                                            AND Obra_ent = obra_Simc
                                                            AND NumCot_ent = Cotacao_Simc
                                                            AND Ins_ent = CodIns_Simc
                                                            AND NumOC_ent = NumeroOC_Ocp
                                                ),
                                                0
                                            )  AS QtdeEntrada,
                                            Qtde_temp / COALESCE(
                                                (
                                                    SELECT SUM(Qtde_temp) AS QtdeSolicit_item
                                                    FROM   itenscot_temp
                                                    WHERE  Empresa_temp = ItensSimuladosConf.Empresa_Simc
                                                            AND Obra_temp = ItensSimuladosConf.Obra_Simc
                                                            AND Cotacao_temp = ItensSimuladosConf.Cotacao_simc
                                                            AND Insumo_temp = ItensSimuladosConf.CodIns_Simc
                                                            AND itenscot_temp.Excluido_temp = 0
                                                ),
                                                0
                                            )  AS PercPropItemPedido,
                                            COALESCE(
                                                (
                                                    SELECT SUM(Qtde_Est) AS Qtde_est
                                                    FROM   Festoque
                                                    WHERE  Empresa_est = Empresa_Simc
                                                            AND Obra_Est = Obra_Simc
                                                            AND NumCot_Est = Cotacao_Simc
                                                            AND Ins_Est = CodIns_Simc
                                                            AND Status_Est = 1
                                                            AND NumOC_Est = NumeroOC_Ocp
                                                ),
                                                0
                                            )  AS QtdeEstoque,
                                            (
                                                SELECT Sum(ict.Qtde_temp) AS QtdeCot_temp
                                                FROM   ItensReaproveitamentoOC
                                                        INNER JOIN ItensCot_temp ict
                                                            ON  ict.Obra_temp = ItensReaproveitamentoOC.Obra_iroc
                                                            AND ict.Empresa_temp = ItensReaproveitamentoOC.Empresa_iroc
                                                            AND ict.Insumo_temp = ItensReaproveitamentoOC.CodInsumo_iroc
                                                            AND ict.NumPedido_temp = 
                                                                ItensReaproveitamentoOC.NumPedido_iroc
                                                            AND ict.ItemPed_Temp = ItensReaproveitamentoOC.ItemPed_iroc
                                                WHERE  ict.Empresa_temp = ItensCot_temp.Empresa_temp 
                                                AND ict.Obra_temp = ItensCot_temp.Obra_temp
                                                AND ItensReaproveitamentoOC.NumeroOC_iroc = ordemCompra.NumeroOC_Ocp
                                                AND ItensReaproveitamentoOC.CodInsumo_iroc = ItensCot_temp.Insumo_temp
                                                AND ItensReaproveitamentoOC.NumPedidoOrigem_iroc = itenscot_temp.NumPedido_temp
                                            )  AS QuantidadeReaproveitada
                                    FROM   ItensCot_temp
                                            INNER JOIN Pedidos
                                                ON  ItensCot_temp.Empresa_temp = Pedidos.Empresa_ped
                                                AND ItensCot_temp.Obra_temp = Pedidos.Obra_ped
                                                AND ItensCot_temp.NumPedido_temp = Pedidos.cod_ped
                                                AND Pedidos.Tipo_ped <> 2
                                                AND Pedidos.Tipo_ped <> 5
                                            INNER JOIN ItensSimuladosConf
                                                ON  ItensCot_temp.Empresa_temp = ItensSimuladosConf.Empresa_Simc
                                                AND ItensCot_temp.Obra_temp = ItensSimuladosConf.Obra_Simc
                                                AND ItensCot_temp.Cotacao_temp = ItensSimuladosConf.Cotacao_simc
                                                AND ItensCot_temp.Insumo_temp = ItensSimuladosConf.CodIns_Simc
                                                AND ItensCot_temp.Excluido_temp = 0
                                           CROSS APPLY (SELECT TOP 1 OrdemCompra.NumeroOC_Ocp
                                                          FROM OrdemCompra
                                                         WHERE itenscot_temp.Empresa_temp = OrdemCompra.Empresa_Ocp
                                                           AND itenscot_temp.Obra_temp = OrdemCompra.Obra_Ocp
                                                           AND itenscot_temp.Cotacao_temp = OrdemCompra.NumCot_Ocp
                                                           AND OrdemCompra.CodForn_Ocp = ItensSimuladosConf.CodForn_Simc
                                                           AND OrdemCompra.Origem_Ocp <> 6
                                                           And ItensSimuladosConf.Aprovado_Simc = 2
                                                        ORDER BY NumeroOC_Ocp DESC) AS OrdemCompra
                                    GROUP BY
                                            Empresa_temp,
                                            Obra_temp,
                                            Cotacao_temp,
                                            NumeroOc_Ocp,
                                            NumPedido_temp,
                                            ItemPed_Temp,
                                            Insumo_temp,
                                            Qtde_temp,
                                            QtdeSimu_simc,
                                            CasaDecQtde_Ped,
                                            CasaDecPreco_Ped,
                                            Empresa_simc,
                                            Obra_simc,
                                            Cotacao_simc,
                                            CodIns_Simc
                                )  AS Tab
                            WHERE  Tab.Empresa = {0}
                            AND Tab.Obra = '{1}'
                            AND Tab.Cotacao = {2}
                            AND Tab.OrdemCompra = {3}
                            AND (COALESCE(
                            CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEntrada) > 0 THEN 
                            CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 THEN
                                        COALESCE(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0) - (Tab.PercPropItemPedido * Tab.QtdeEntrada)
                                    ELSE
                                        0
                                    END
                            ELSE  CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 AND Tab.OrdemCompra > 0 THEN
                                        COALESCE(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0)
                                    ELSE
                                        0
                                    END
                            END, 0) - ISNULL(QuantidadeReaproveitada, 0) > 0)", empresa, If(obra Is Nothing, obra, obra.Replace("'", "''")), cotacao, ordemCompra))

            ' 0, the value of the Nothing default, means no request filter. The filter is appended
            ' after the closing parenthesis, so it is ANDed with the whole WHERE.
            If Not 0.Equals(pedido) Then
                sql.Append(String.Format(" AND Tab.Pedido = {0} ", pedido))
            End If
            ' insumo is inserted into IN (...) exactly as given, so the caller must already pass
            ' quoted literals such as 'A1','B2'.
            If Not insumo.Equals(String.Empty) Then
                sql.Append(String.Format(" AND Tab.Insumo IN ({0}) ", insumo))
            End If

            ' Runs the assembled statement and loads its rows into the returned object.
            itensCotTempInfo.loadDefaultView(sql.ToString())
            Return itensCotTempInfo
        Catch ex As Exception
            ' Rethrows unchanged, so SQL errors reach the caller with their original stack.
            Throw
        End Try
    End Function

End Class
