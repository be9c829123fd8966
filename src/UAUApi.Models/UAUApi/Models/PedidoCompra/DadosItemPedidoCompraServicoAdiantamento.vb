Imports Newtonsoft.Json
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
''' <summary>
''' Validator ties this class to its FluentValidation validator. Required cannot reject quantidade,
''' origemServico or dataInicio, since value types are never null: an omitted JSON field arrives as
''' 0 or DateTime.MinValue and passes. On listaVinculo it rejects Nothing but accepts an empty list.
''' </summary>
<Validator(GetType(DadosItemPedidoCompraServicoAdiantamentoValidation))>
Public Class DadosItemPedidoCompraServicoAdiantamento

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
    ''' Indicador de origem do servico
    ''' 1-Orcados
    ''' 2-Planejamento longo prazo
    ''' 3-Controle do planejamento longo prazo
    ''' 4-Recusado
    ''' </summary>
    <Required()>
    Public Property origemServico As Byte

    ''' <summary>
    ''' numeroOrcamento do orçamento
    ''' </summary>
    Public Property numOrcamento As Integer

    ''' <summary>
    ''' itemOrcamento do orçamento
    ''' </summary>
    Public Property itemOrcamento As String

    ''' <summary>
    ''' mesPl do orçamento
    ''' </summary>
    Public Property mesPl As String

    ''' <summary>
    ''' itemPl do orçamento
    ''' </summary>
    Public Property itemPl As String

    ''' <summary>
    ''' produtoPl do orçamento
    ''' </summary>
    Public Property produtoPl As Integer

    ''' <summary>
    ''' contratoPl do orçamento
    ''' </summary>
    Public Property contratoPl As Integer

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

    ''' <summary>
    ''' Lista de pedida que será vinculada com esse pedido
    ''' </summary>
    <Required()>
    Public Property listaVinculo As List(Of DadosVinculoItemPedidoCompra)

    ''' <summary>
    ''' This has no summary and no Required, so it is optional. It is a separate field from
    ''' CategoriaMovimentacaoFinanceira.
    ''' </summary>
    Public Property categoria As String

End Class
End Namespace
