' Consolidates purchase-input lists and converts controlled-consumption quantities into ABC-curve
' quantities for physical budget control. The first function groups purchase inputs by code, unit
' and ABC keys and sums their quantities, and returns the grouped list only when grouping merged
' something. The second function walks each consumption item and filters the CurvaABC repository
' to that item's ABC input code. It copies the ABC unit onto the item and hands the quantity
' conversion to ConverterQtdeConsumoPorItemABC. Failure messages are collected without stopping
' the loop, and progress events are raised through EventosStatusProcessamentoControleFisicoValue.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL.DadosFisicos.Model
Imports Talledex.UAU.Helpers.Text
Imports Talledex.UAU.Obras.ControleFisicoMod
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

Partial Public Class GerControleFisicoOrcamento


    ''' <summary>
    ''' Retorna uma coleção de insumo compra com as quantidades consolidadas.
    ''' </summary>
    ''' <param name="listaInsumoCompra"></param>
    ''' <returns></returns>
    <ComVisible(False)> _
    Public Function ConsolidarListaInsumoCompraPorUnidadeDeCompra(listaInsumoCompra As List(Of InsumoCompra)) As List(Of InsumoCompra)
        Dim newListaInsumoCompra As New List(Of InsumoCompra)
        Try

            ' Null or empty input skips this block and returns an empty new list.
            If Not IsNothing(listaInsumoCompra) AndAlso listaInsumoCompra.Count > 0 Then

                ' Items that share all five keys collapse into one entry, whose three quantities
                ' are summed and whose original unit and call origin take the group minimum. For
                ' example, two items with the same keys and QtdeInsEmPedido of 2 and 3 become one
                ' item with 5.
                Dim listaInsCompraAgroup = (From item In listaInsumoCompra Group By
                                                keys = New With {
                                                    item.CodInsumoCompra, item.UnidadeInsCompra, item.CodInsumoABC,
                                                    item.NumIabc, item.TipoControle}
                                    Into Group
                                    Select New InsumoCompra() With
                                    {
                                        .CodInsumoCompra = keys.CodInsumoCompra,
                                        .UnidadeInsCompra = keys.UnidadeInsCompra,
                                        .CodInsumoABC = keys.CodInsumoABC,
                                        .NumIabc = keys.NumIabc,
                                        .TipoControle = keys.TipoControle,
                                        .QtdeInsEmPedido = Group.Sum(Function(x) x.QtdeInsEmPedido),
                                        .QtdeInsCompraRealizada = Group.Sum(Function(x) x.QtdeInsCompraRealizada),
                                        .QtdeInsEmContrato = Group.Sum(Function(x) x.QtdeInsEmContrato),
                                        .UnidInsCompraOrig = Group.Min(Function(x) x.UnidInsCompraOrig),
                                        .OrigemChamada = Group.Min(Function(x) x.OrigemChamada)
                                    }).ToList()

                'se a qtde de grupoInsumoCompra for diferente da lista de InsumoCompra irei retornar a lista de InsumoCompra agrupado por item
                If listaInsCompraAgroup.Count <> listaInsumoCompra.Count Then
                    ' With three inputs where two merge, the grouped list has 2 entries, which
                    ' differs from 3, so the grouped list is returned.
                    Return listaInsCompraAgroup
                End If
                ' When no keys repeat, the original item objects are returned in input order
                ' inside a new list, not fresh grouped copies.
                newListaInsumoCompra.AddRange(listaInsumoCompra)
            End If

            Return newListaInsumoCompra
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Converte as quantidades de consumo de acordo com o rel de curva ABC.
    ''' </summary>
    ''' <param name="repCurvaABC"></param>
    ''' <param name="listaConsumoInsumoControlado"></param>
    ''' <returns></returns>
    <ComVisible(False)> _
    Public Function ConverterQtdeConsumoPorListaItemABC(repCurvaABC As CurvaABC, listaConsumoInsumoControlado As List(Of ConsumoInsumoControlado),
                                                        Optional qtdeCasaDec As Integer = 0) As ControleFisicoMod.Classes.CalculoConsumoInsumo

        Dim consumoRecalculado As New ControleFisicoMod.Classes.CalculoConsumoInsumo
        Dim result As New ResultadoExecucao
        Dim i = 0
        Dim percentual = 1
        Dim percentual_calc, valTotal_L As Integer

        Try
            ' Both flags start true. A failing item later clears Sucesso but leaves Continua true,
            ' so one bad item never halts the batch.
            consumoRecalculado.ConsumoRecalculado.Sucesso = True
            consumoRecalculado.ConsumoRecalculado.Continua = True

            If Not repCurvaABC Is Nothing AndAlso repCurvaABC.RowCount > 0 Then
                repCurvaABC.DefaultView.MoveFirst()

                'REALIZA A CHAMADA AO EVENTO
                i = 0
                valTotal_L = listaConsumoInsumoControlado.Count
                ' The progress step is a tenth of the count, and CInt rounds it to even. With 25
                ' items the step is 2, so events fire at i = 2, 4, ..., 24. With five items the
                ' step is CInt(0.5) = 0, and no event ever fires.
                percentual_calc = CInt(valTotal_L / 10)

                For Each itemconsumo In listaConsumoInsumoControlado

                    'param utilizados para a formatação da qtde de consumo do insumo de compra
                    result = New ResultadoExecucao()
                    result.Sucesso = True

                    repCurvaABC.Filter = ""
                    ' Single quotes in the code are doubled so the value stays inside the filter's
                    ' string literal.
                    repCurvaABC.Filter = ("CodigoInsumo_iabc = '" & (itemconsumo.CodInsumoIabc & "").Replace("'", "''") & "'")

                    ' With no matching ABC row, the item is left unchanged and result keeps its
                    ' fresh Sucesso = True, so an unmatched code is not reported as a failure.
                    If Not repCurvaABC.DefaultView.EOF Then

                        If Not IsDBNull(repCurvaABC.GetColumn("CodUn_iabc")) Then
                            itemconsumo.UnidadeInsIabc = repCurvaABC.GetColumn("CodUn_iabc")
                        Else
                            itemconsumo.UnidadeInsIabc = ""
                        End If


                        result = ConverterQtdeConsumoPorItemABC(itemconsumo, qtdeCasaDec)
                    End If

                    ' Clearing the filter and rewinding restores the full repository view before
                    ' the next item's filter is applied.
                    repCurvaABC.Filter = ""
                    If Not repCurvaABC.DefaultView.EOF Then repCurvaABC.DefaultView.MoveFirst()


                    If result.Sucesso = False Then
                        consumoRecalculado.ConsumoRecalculado.Sucesso = False
                        consumoRecalculado.ConsumoRecalculado.Continua = True
                        ' Messages accumulate, one per failing item, while the loop carries on.
                        consumoRecalculado.ConsumoRecalculado.AddMensagem(result.Mensagem)
                    End If

                    i += 1

                    If i = (percentual * percentual_calc) Then
                        EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Convertendo a quantidade de consumo do item com controle físico/financeiro " & itemconsumo.CodInsumoIcf & " na quantidade vinculada ao item Abc...", i, valTotal_L)
                        percentual += 1
                    End If
                Next

            End If

            ' The same list instance is returned, carrying the units and quantities written onto
            ' its items in place.
            consumoRecalculado.ListaConsumoInsumoCompra = listaConsumoInsumoControlado
            Return consumoRecalculado
        Catch ex As Exception
            Throw
        End Try
    End Function



End Class
