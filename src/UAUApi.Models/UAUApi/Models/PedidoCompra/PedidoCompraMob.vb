' Turns a flat purchase-order payload into the type-specific generation request chosen by
' TipoPedido. GetBaseData picks the request class, GetDadosPedido builds the header shared by
' every type, and GetItemsPedido maps each ItemPedidoCompraMob into the item class that type
' needs. GetBaseData and GetItemsPedido each switch on TipoPedido separately, so a new order type
' needs a case in both. Only the advance type also carries numeroContrato.
Namespace UAUApi.Models.PedidoCompra
Public Class PedidoCompraMob

    ''' <summary>
    ''' Selects both the request class and the item mapping; values without a case in GetBaseData,
    ''' for example 5 or 8, produce Nothing.
    ''' </summary>
    Public Property TipoPedido As Integer

    Public Property codigoEmpresa As Short

    Public Property codigoObra As String

    Public Property considerarVinculoSemSaldoMes As Boolean

    Public Property codigoObraFiscal As String

    Public Property usuario As String

    Public Property observacao As String

    Public Property numeroContrato As Integer

    ''' <summary>
    ''' Must be set before GetBaseData is called for any supported type, because the item mapping
    ''' enumerates it and Enumerable.Select throws ArgumentNullException on Nothing; an empty list
    ''' yields an empty item list.
    ''' </summary>
    Public Property itemsPedidosCompra As List(Of ItemPedidoCompraMob)

    ''' <summary>
    ''' Declared without a return type, so it returns Object and callers must cast it or use late
    ''' binding; for an unknown TipoPedido it returns Nothing rather than throwing.
    ''' </summary>
    Public Function GetBaseData()

        Try

            Select Case TipoPedido

                Case 0
                    ' Types 0 and 7 build the same material request.
                    Return New GerarPedidoDeCompraDoTipoMaterialRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 1
                    ' Only the advance request gets numeroContrato, since it is not part of the
                    ' shared header.
                    Return New GerarPedidoDeCompraDoTipoAdiantamentoRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido(),
                        .numeroContrato = numeroContrato
                    }

                Case 2
                    Return New GerarPedidoDeCompraDoTipoServicoRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 3
                    Return New GerarPedidoDeCompraDoTipoPatrimonioRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 4
                    Return New GerarPedidoDeCompraDoTipoContratoMaterialRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }
                Case 6
                    Return New GerarPedidoDeCompraDoTipoEmergencialRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 7
                    Return New GerarPedidoDeCompraDoTipoMaterialRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 9
                    Return New GerarPedidoDeCompraDoTipoRegularizacaoRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 10
                    Return New GerarPedidoDeCompraDoTipoComplementoRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                Case 11
                    Return New GerarPedidoDeCompraDoTipoServicoEmergencialRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }
                Case 12
                    Return New GerarPedidoDeCompraDoTipoServicoRegularizacaoRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }
                Case 13
                    Return New GerarPedidoDeCompraDoTipoServicoComplementoRequest With {
                        .dadosPedido = GetDadosPedido(),
                        .listaDadosItemPedido = GetItemsPedido()
                    }

                ' Unrecognised types, including 5 and 8, return Nothing, so callers must check for
                ' it before use.
                Case Else
                    Return Nothing

            End Select

        Catch ex As Exception
            ' The exception is rethrown unchanged with its stack trace; nothing is handled or
            ' wrapped here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the header shared by every order type from the order-level fields, leaving
    ''' numeroContrato out.
    ''' </summary>
    Private Function GetDadosPedido() As DadosPedidoCompra
        Return New DadosPedidoCompra With {
            .codigoEmpresa = codigoEmpresa,
            .codigoObra = codigoObra,
            .considerarVinculoSemSaldoMes = considerarVinculoSemSaldoMes,
            .codigoObraFiscal = codigoObraFiscal,
            .usuario = usuario,
            .observacao = observacao
        }
    End Function


    ''' <summary>
    ''' Returns an Object holding a List of the item class for TipoPedido; its case groups must stay
    ''' in step with GetBaseData so that each request receives the item type it expects.
    ''' </summary>
    Private Function GetItemsPedido()

        Select Case TipoPedido

            ' Service types 2, 11, 12 and 13 map codigoServico and the planning fields; insumo,
            ' category, delivery date, stock and specification fields are not copied.
            Case 2, 11, 12, 13

                ' mesPl is parsed with CDate in the current culture and reformatted as a two-digit
                ' month, a slash and a four-digit year. A blank value uses Now, and text CDate
                ' cannot parse throws InvalidCastException.
                Return itemsPedidosCompra.Select(Function(i) New DadosItemPedidoCompraServico With {
                    .codigoServico = i.codigoServico,
                    .CAP = i.CAP,
                    .CategoriaMovimentacaoFinanceira = i.CategoriaMovimentacaoFinanceira,
                    .unidade = i.unidade,
                    .quantidade = i.quantidade,
                    .dataInicio = i.dataInicio.Date,
                    .precoOrcado = i.precoOrcado,
                    .observacao = i.observacao,
                    .contratoPl = i.contratoPl,
                    .itemOrcamento = i.itemOrcamento,
                    .itemPl = i.itemPl,
                    .mesPl = Format(CDate(If(String.IsNullOrEmpty(i.mesPl), Now, i.mesPl)), "MM/yyyy"),
                    .numOrcamento = i.numOrcamento,
                    .origemServico = i.origemServico,
                    .produtoPl = i.produtoPl,
                    .listaVinculo = i.listaVinculo
                }).ToList()

            ' Contract material (type 4) copies the material fields but not codDepreciacao,
            ' listaVinculo or any planning flag.
            Case 4

                Return itemsPedidosCompra.Select(Function(i) New DadosItemPedidoCompraContratoMaterial With {
                    .codigoInsumo = i.codigoInsumo,
                    .CAP = i.CAP,
                    .CategoriaMovimentacaoFinanceira = i.CategoriaMovimentacaoFinanceira,
                    .categoria = i.categoria,
                    .unidade = i.unidade,
                    .quantidade = i.quantidade,
                    .dataEntrega = i.dataEntrega.Date,
                    .precoOrcado = i.precoOrcado,
                    .observacao = i.observacao,
                    .controleEstoque = i.controleEstoque,
                    .especificacao = i.especificacao
                }).ToList

            ' Covers 0, 1, 3, 6, 7, 9 and 10, the remaining types for which GetBaseData calls this
            ' method.
            Case Else

                ' Here mesPl gets no default. planejado is False when mesPl is blank or when it
                ' converts with CDate to Date.MinValue.
                Return itemsPedidosCompra.Select(Function(i) New DadosItemPedidoCompra With {
                    .codigoInsumo = i.codigoInsumo,
                    .CAP = i.CAP,
                    .CategoriaMovimentacaoFinanceira = i.CategoriaMovimentacaoFinanceira,
                    .categoria = i.categoria,
                    .unidade = i.unidade,
                    .quantidade = i.quantidade,
                    .dataEntrega = i.dataEntrega.Date,
                    .precoOrcado = i.precoOrcado,
                    .observacao = i.observacao,
                    .controleEstoque = i.controleEstoque,
                    .especificacao = i.especificacao,
                    .codDepreciacao = i.codDepreciacao,
                    .listaVinculo = i.listaVinculo,
                    .planejado = If(String.IsNullOrEmpty(i.mesPl), False, IIf(CDate(i.mesPl) = Date.MinValue, False, True))
                }).ToList


        End Select

    End Function

End Class
End Namespace
