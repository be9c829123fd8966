Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' Rules for this request come from RetornarParcelasDVQRequestValidation as well as the
    ''' Required attributes.
    ''' </summary>
    <FluentValidation.Attributes.Validator(GetType(RetornarParcelasDVQRequestValidation))>
    Public Class RetornarParcelasDVQRequest
        <Required>
        Public Property Usuario As String
        ''' <summary>
        ''' Empresa is a value type, so an omitted value binds as 0, not Nothing.
        ''' </summary>
        <Required>
        Public Property Empresa As Integer
        <Required>
        Public Property Obra As String
        Public Property numeroproc As Integer
        Public Property fornecedor As String
        Public Property notafiscal As Integer
        Public Property inicial As String
        Public Property final As String
    End Class

End Namespace
