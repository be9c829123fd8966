' Single installment number selected for maintenance, validated by
' ParcelaManutencaoRequestValidation.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento

    <Validator(GetType(ParcelaManutencaoRequestValidation))>
    Public Class ParcelaManutencaoRequest
        ''' <summary>
        ''' Required cannot flag a missing Integer, which defaults to 0.
        ''' </summary>
        <Required>
        Public Property numeroParcela As Integer
    End Class
End Namespace
