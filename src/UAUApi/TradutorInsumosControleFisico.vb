' Converts purchase-input data between the physical-control consumption types and the
' purchase-order input types. Each conversion creates one new object per source element and copies
' its properties across. ConverterRequestInsumoControlado can also replace each justification with
' one taken from a second array. The two ConverterInsumosParaInsExtrapolados overloads copy the
' same six fields in opposite directions. Results keep the source order, and an empty source
' yields an empty array.
Imports Talledex.UAU
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes

Public Class TradutorInsumosControleFisico
    ''' <summary>
    ''' The query runs inside the Try because ToList forces it there, so a null source array raises
    ''' an exception that the Catch rethrows. insumosExtr is read only while projecting each item,
    ''' so it is never touched when the source is empty.
    ''' </summary>
    Public Function ConverterRequestInsumoControlado(oConsumoInsumoControlado() As ConsumoInsumoControlado, insumosExtr() As Models.PedidoCompra.InsumosExtrapolados) As Comp.OrcamentoControleFisico.InsumoConsumoControleFisico()
        Dim lstInsumosConsumo As New List(Of Comp.OrcamentoControleFisico.InsumoConsumoControleFisico)
        Try
            ' If insumosExtr has any elements, the justification comes from the first one whose
            ' codigoInsumo equals the item's CodInsumoIcf, or is an empty string if none matches.
            ' The item keeps its own justificativaControleFisico only when insumosExtr is empty.
            ' Example: insumosExtr holds code 10 with justification "x", so an item with
            ' CodInsumoIcf 10 gets "x" and one with 20 gets "".
            Return (From item In oConsumoInsumoControlado.AsEnumerable().ToList()
                    Select New Comp.OrcamentoControleFisico.InsumoConsumoControleFisico With {
                        .CodInsumoIabc = item.CodInsumoIabc,
                        .CodInsumoIcf = item.CodInsumoIcf,
                        .EmpresaInsCompra = item.EmpresaInsCompra,
                        .justificativaControleFisico =
                               If(insumosExtr.Count > 0, If(insumosExtr.AsEnumerable().ToList().Find(Function(x) x.codigoInsumo = item.CodInsumoIcf)?.justificativa, ""), item.justificativaControleFisico),
                        .NumAbc = item.NumAbc,
                        .NumIabc = item.NumIabc,
                        .NumIcf = item.NumIcf,
                        .ObraInsCompra = item.ObraInsCompra,
                        .PercConsumoIabc = item.PercConsumoIabc,
                        .QtdeExtrapoladoUnCompra = item.QtdeExtrapoladoUnCompra,
                        .QtdeExtrapoladoUnIabc = item.QtdeExtrapoladoUnIabc,
                        .QtdeOrcadaIabc = item.QtdeOrcadaIabc,
                        .QtdeSaldoVinculoAbc = item.QtdeSaldoVinculoAbc,
                        .QtdeTotInsCompraRealizadaIcf = item.QtdeTotInsCompraRealizadaIcf,
                        .QtdeTotInsCompraRealizadaIcfUnIabc = item.QtdeTotInsCompraRealizadaIcfUnIabc,
                        .QtdeTotInsEmContratoIcf = item.QtdeTotInsEmContratoIcf,
                        .QtdeTotInsEmContratoIcfUnIabc = item.QtdeTotInsEmContratoIcfUnIabc,
                        .QtdeTotInsEmPedidoIcf = item.QtdeTotInsEmPedidoIcf,
                        .QtdeTotInsEmPedidoIcfUnIabc = item.QtdeTotInsEmPedidoIcfUnIabc,
                        .QtdeVinculadaIabc = item.QtdeVinculadaIabc,
                        .TipoControle = item.TipoControle,
                        .UnidadeInsIabc = item.UnidadeInsIabc,
                        .UnidadeInsIcf = item.UnidadeInsIcf,
                        .UnidInsumoCompOrig = item.UnidInsumoCompOrig
            }).ToList().ToArray()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies code, justification code, justification, price, quantity and unit from each
    ''' InsumoCompraPedido into InsumosExtrapolados. InsumosExtrapolados is the type
    ''' ConverterRequestInsumoControlado searches for justifications.
    ''' </summary>
    Public Function ConverterInsumosParaInsExtrapolados(insumos As List(Of InsumoCompraPedido)) As Models.PedidoCompra.InsumosExtrapolados()
        Dim lstInsumos As New List(Of Models.PedidoCompra.InsumosExtrapolados)
        Try
            Return (From item In insumos.AsEnumerable().ToList()
                    Select New Models.PedidoCompra.InsumosExtrapolados With {
                       .codigoInsumo = item.codigoInsumo,
                       .codJustificativa = item.codJustificativa,
                       .justificativa = item.justificativa,
                       .preco = item.preco,
                       .quantidade = item.quantidade,
                       .unidade = item.unidade
            }).ToList().ToArray()
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Does the reverse of the overload above over the same six fields, building InsumoCompraPedido
    ''' objects from InsumosExtrapolados.
    ''' </summary>
    Public Function ConverterInsumosParaInsExtrapolados(insumos As List(Of Models.PedidoCompra.InsumosExtrapolados)) As InsumoCompraPedido()
        Dim lstInsumos As New List(Of InsumoCompraPedido)
        Try
            Return (From item In insumos.AsEnumerable().ToList()
                    Select New InsumoCompraPedido With {
                        .codigoInsumo = item.codigoInsumo,
                        .codJustificativa = item.codJustificativa,
                        .justificativa = item.justificativa,
                        .preco = item.preco,
                        .quantidade = item.quantidade,
                        .unidade = item.unidade
            }).ToList().ToArray()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
