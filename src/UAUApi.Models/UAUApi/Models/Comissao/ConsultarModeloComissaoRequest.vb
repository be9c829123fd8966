' Input for looking up a commission model. Company and obra codes are marked Required, and seller,
' sale date as text, installment count and unit list are optional.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Comissao
<FluentValidation.Attributes.Validator(GetType(ConsultarModeloComissaoRequestValidation))>
Public Class ConsultarModeloComissaoRequest

    <Required>
    Public Property codigoEmpresa As Integer

    <Required>
    Public Property codigoObra As String
    Public Property codigoVendedor As Integer
    Public Property dataVenda As String
    Public Property qtdeParcelas As Integer
    Public Property listaUnidades As List(Of ListaUnidades)

End Class

End Namespace
