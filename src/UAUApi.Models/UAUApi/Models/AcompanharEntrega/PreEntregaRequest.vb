' Shapes a pre-delivery request: company, work, process, optional invoice and boleto keys, and a
' list of priced items. Validator attributes tie each class to its FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.AcompanharEntrega

<Validator(GetType(PreEntregaRequestValidation))>
Public Class PreEntregaRequest

    <Required>
    Public Property Empresa As Integer
    <Required>
    Public Property Obra As String
    <Required>
    Public Property Processo As Integer
    ''' <summary>
    ''' This and the next three codes carry no Required attribute, so they may be omitted.
    ''' </summary>
    Public Property ChaveNotaFiscal As String
    Public Property ChaveNotaFiscalFrete As String
    Public Property CodigoDoBoleto As String
    Public Property CodigoDoBoletoFrete As String
    <Required>
    Public Property Itens As List(Of ItemPreEntregaRequest)

End Class

''' <summary>
''' Each element of Itens names an item with its quantity and unit price.
''' </summary>
<Validator(GetType(ItemPreEntregaRequestValidation))>
Public Class ItemPreEntregaRequest

    <Required>
    Public Property CodigoItem As String
    <Required>
    Public Property Quantidade As Double
    <Required>
    Public Property Preco As Double

End Class

End Namespace
