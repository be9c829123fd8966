' Bundles an intermediation sale request: the sale date, the intermediation sale, a flag for
' generating the main sale, the optional main sale, and the clients.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda.Intermediacao

  <Validator(GetType(IntermediacaoVendaRequestValidation))>
  Public Class IntermediacaoVendaRequest

    ''' <summary>
    ''' Date is a value type, so this Required check never fails, and a missing date arrives as
    ''' Date.MinValue.
    ''' </summary>
    <Required(ErrorMessage:="A data da venda deve ser preenchida.")>
    Public Property DataVenda As Date

    <Required(ErrorMessage:="A venda de intermediação deve ser preenchida.")>
    Public Property VendaIntermediacao As VendaRequest

    <Required(ErrorMessage:="Deve ser informado se irá gerar a venda principal.")>
    Public Property GerarVendaPrincipal As Boolean

    Public Property VendaPrincipal As VendaRequest

    <Required(ErrorMessage:="A lista de clientes deve ser preenchida.")>
    Public Property Clientes As List(Of ClienteRequest)

  End Class

End Namespace
