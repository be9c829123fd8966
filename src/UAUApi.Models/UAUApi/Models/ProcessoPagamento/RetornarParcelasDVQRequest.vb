Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' Rules for this request come from RetornarParcelasDVQRequestValidation.
    ''' </summary>
    <FluentValidation.Attributes.Validator(GetType(RetornarParcelasDVQRequestValidation))>
    Partial Public Class RetornarParcelasDVQRequest
        Public Property fornecedor As String
    End Class

End Namespace
