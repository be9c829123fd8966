' Defines the request body for emitting installments as a list of installment identifiers, and a
' separate approval record for a request tied to a company, work and process.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento

  Public Class EmitirParcelasRequest
    ''' <summary>
    ''' Required rejects only a missing list, not an empty one.
    ''' </summary>
    <Required>
    Public Property parcelas As List(Of EmitirParcelaRequest)
  End Class

  ''' <summary>
  ''' Registers EmitirParcelaValidation as the FluentValidation validator for each entry.
  ''' </summary>
  <Validator(GetType(EmitirParcelaValidation))>
  Public Class EmitirParcelaRequest
    <Required>
    Public Property codEmpresa As Integer

    <Required>
    Public Property codObra As String

    <Required>
    Public Property numeroProcesso As Integer

    <Required>
    Public Property numeroParcela As Integer
  End Class

  ''' <summary>
  ''' Carries no Required or Validator attributes, so annotation-based validation checks none of its
  ''' properties.
  ''' </summary>
  Public Class AprovarSolicitacaoCXO
    Public Property NumeroSolicitacao As Integer
    Public Property UsuarioAprovacao As String
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property NumeroProcesso As Integer
  End Class
End Namespace
