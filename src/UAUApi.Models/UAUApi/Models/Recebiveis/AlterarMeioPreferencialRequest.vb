' Request to change the preferred receiving method of one installment, located by company, work,
' sale, installment number, type and general number. Every property carries the DataAnnotations
' Required attribute for model validation.
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.Recebiveis
Public Class AlterarMeioPreferencialRequest
    <Required>
    Public Property Empresa As Integer
    <Required>
    Public Property Obra As String
    <Required>
    Public Property Venda As Integer
    <Required>
    Public Property NumeroParcela As Integer
    <Required>
    Public Property TipoParcela As String
    <Required>
    Public Property NumeroParcelaGeral As Integer
    <Required>
    Public Property MeioPreferencialRecebimento As Integer
End Class
End Namespace
