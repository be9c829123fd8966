' Defines the request body for confirming installments: a list of entries, each naming an
' installment by company, work, process and installment number, with two Boolean confirmation
' flags.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports UAUApi.Models.Geral

Namespace UAUApi.Models.ProcessoPagamento

  Public Class ConfirmarParcelasRequest
    ''' <summary>
    ''' Required only checks that the list is present, so an empty list still satisfies it.
    ''' </summary>
    <Required>
    Public Property parcelas As List(Of ConfirmaParcelaRequest)
  End Class

  ''' <summary>
  ''' Registers ConfirmaParcelaValidation as the FluentValidation validator for each entry,
  ''' alongside the DataAnnotations attributes.
  ''' </summary>
  <Validator(GetType(ConfirmaParcelaValidation))>
  Public Class ConfirmaParcelaRequest
    <Required>
    Public Property codEmpresa As Integer

    <Required>
    Public Property codObra As String

    <Required>
    Public Property numeroProcesso As Integer

    <Required>
    Public Property numeroParcela As Integer

    <Required>
    Public Property confirmaBoletoDivergenteProcesso As Boolean

    <Required>
    Public Property confirmaProcessoPagamentoDuplicado As Boolean

  End Class
End Namespace
