Imports Newtonsoft.Json
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
''' <summary>
''' Validator ties this class to its FluentValidation validator. These are the same service fields
''' as the advance item, minus origin, budget, planning and listaVinculo. Required on quantidade and
''' dataInicio accepts 0 and DateTime.MinValue, because both are value types.
''' </summary>
<Validator(GetType(DadosItemPedidoCompraServicoContratoValidation))>
Public Class DadosItemPedidoCompraServicoContrato

    ''' <summary>
    ''' Codigo do servico do item do pedido
    ''' </summary>
    <Required()>
    Public Property codigoServico As String

    ''' <summary>
    ''' quantidade do servico do item do pedido
    ''' </summary>
    <Required()>
    Public Property quantidade As Double

    ''' <summary>
    ''' preco orcado do servico do item do pedido
    ''' </summary>
    Public Property precoOrcado As Double

    ''' <summary>
    ''' unidade do servico do item do pedido
    ''' </summary>
    <Required()>
    Public Property unidade As String

    ''' <summary>
    ''' CAP
    ''' </summary>
    <Required()>
    Public Property CAP As String

    ''' <summary>
    ''' CategoriaMovimentacaoFinanceira
    ''' </summary>
    Public Property CategoriaMovimentacaoFinanceira As String

    ''' <summary>
    ''' Data de início  do Pedido
    ''' </summary>
    <Required()>
    Public Property dataInicio As DateTime

    ''' <summary>
    ''' especificacao do item de pedido
    ''' </summary>
    Public Property especificacao As String

    ''' <summary>
    ''' observacao do item do pedido
    ''' </summary>
    Public Property observacao As String

End Class
End Namespace
