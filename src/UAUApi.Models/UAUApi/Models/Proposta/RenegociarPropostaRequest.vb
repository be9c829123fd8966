' Carries a proposal renegotiation: the proposal number, the installments to generate, the
' installments selected, and optional discount, surcharge, short- and long-term values, billing
' pattern and reservation term.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Proposta
    <Validator(GetType(Validation.RenegociarPropostaRequestValidation))>
    Public Class RenegociarPropostaRequest
        <Required>
        Public Property NumProposta As Long
        ''' <summary>
        ''' Required fails only on a null list, so an empty list still passes these attributes.
        ''' </summary>
        <Required(ErrorMessage:="A lista de parcelas a serem geradas para renegociação deve ser preenchida.")>
        Public Property PropostaParcelasGeradas As List(Of ParcelaRenegociacaoRequest)
        <Required(ErrorMessage:="A lista de parcelas selecionadas para renegociação deve ser preenchida.")>
        Public Property ParcelasSelecionadas As List(Of ParcelaSelRenegociacaoRequest)
        ''' <summary>
        ''' Non-nullable, so an omitted discount or surcharge arrives as zero, unlike the nullable
        ''' members below.
        ''' </summary>
        Public Property ValorDesconto As Decimal
        Public Property ValorAcrescimo As Decimal
        Public Property valorCurtoPrazo As Double?
        Public Property valorLongoPrazo As Double?
        Public Property NumPadraoCobranca As Integer?
        Public Property TermoReserva As Byte?
    End Class
End Namespace
