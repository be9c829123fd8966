Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation

Namespace UAUApi.Models.Proposta
<Validator(GetType(ParcelaSelRenegociacaoRequestValidation))>
Public Class ParcelaSelRenegociacaoRequest
    ''' <summary>
    ''' Both Integer fields pass Required even when omitted, binding as 0.
    ''' </summary>
    <Required>
    Public Property NumParc As Integer
    <Required>
    Public Property NumParcGer As Integer
    <Required>
    Public Property Tipo As String
    ''' <summary>
    ''' The installment's key within the proposal: number, generated number and type, joined by
    ''' hyphens, as the selected keys are written after the proposal number.
    ''' </summary>
    Public ReadOnly Property ChaveParcela As String
        Get
            Return $"{NumParc}-{NumParcGer}-{Tipo}"
        End Get
    End Property

End Class
End Namespace
