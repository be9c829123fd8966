' Carries a query for payment processes that can be narrowed three ways: by explicit process keys,
' by company and obra pairs within a date range, or by supplier CNPJ within a date range. Each
' selector is a separate property that stays Nothing when unused, and the attached validator
' decides which combinations are accepted.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' Request-level validation runs through ConsultarProcessoRequestValidation via the
    ''' FluentValidation attribute.
    ''' </summary>
    <Validator(GetType(ConsultarProcessoRequestValidation))>
    Public Class ConsultarProcessoRequest
        Public Property Processos As List(Of Processo)
        Public Property EmpresaObraPeriodo As EmpresaObraPeriodo
        Public Property FornecedorPeriodo As FornecedorPeriodo

    End Class

    ''' <summary>
    ''' A single process is identified by number, company and obra together.
    ''' </summary>
    Public Class Processo
        <Required>
        Public Property NumeroProcesso As Integer
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
    End Class

    Public Class EmpresaObraPeriodo
        Public Property EmpresaObra As List(Of EmpresaObra)
        <Required>
        Public Property PeriodoInicial As Date
        <Required>
        Public Property PeriodoFinal As Date
    End Class

    Public Class FornecedorPeriodo
        Public Property Fornecedor As List(Of Fornecedor)
        <Required>
        Public Property PeriodoInicial As Date
        <Required>
        Public Property PeriodoFinal As Date
    End Class

    Public Class EmpresaObra
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
    End Class

    Public Class Fornecedor
        <Required>
        Public Property cnpjFornecedor As String
    End Class
End Namespace
