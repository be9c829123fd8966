' Describes one sale inside an intermediation request: company, work, seller, sale and commission
' models, items, installments, and relationship, fiscal and billing data. The attribute links it
' to VendaRequestValidation.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.Intermediacao

  <Validator(GetType(VendaRequestValidation))>
  Public Class VendaRequest

    <Required(ErrorMessage:="O código da empresa é obrigatório.")>
    Public Property Empresa As Short

    ''' <summary>
    ''' Obra is the only string with Required here, so Nothing, an empty string or whitespace is
    ''' rejected. The numeric Required codes cannot fail.
    ''' </summary>
    <Required(ErrorMessage:="O código da obra é obrigatório.")>
    Public Property Obra As String

    <Required(ErrorMessage:="O código do vendedor é obrigatório.")>
    Public Property Vendedor As Integer

    <Required(ErrorMessage:="O código do modelo de venda é obrigatório.")>
    Public Property ModeloVenda As Integer

    Public Property Itens As List(Of ProdutoRequest)

    <Required(ErrorMessage:="O código do modelo de comissão é obrigatório.")>
    Public Property ModeloComissao As Integer

    Public Property Parcelas As List(Of ParcelaRequest)

    Public Property DadosRelacionamento As DadosRelacionamentoRequest

    Public Property DadosFiscais As DadosFiscaisRequest

    Public Property DadosCobranca As DadosCobrancaRequest

  End Class

End Namespace
