' Request models for the quotation confirmation and approval queries: pending confirmations, both
' as a full list and paginated, pending counts and item lookups per construction site, and
' decision simulations. Some classes carry DataAnnotations Required markers and a FluentValidation
' Validator attribute, while the rest are plain property bags with no declared checks. Several of
' them carry the same user, department and role trio.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Cotacao
    <Validator(GetType(CotacaoConfirmacaoPendenteRequestValidation))>
    Public Class CotacaoConfirmacaoPendenteRequest

        ''' <summary>
        ''' Required applies only to usuario and listaEmpObras, so departamento and cargo may arrive
        ''' as Nothing.
        ''' </summary>
        <Required>
        Public Property usuario As String

        Public Property departamento As String
        Public Property cargo As String

        <Required>
        Public Property listaEmpObras As List(Of ObraCotacaoRequest)

        ''' <summary>
        ''' cotacao has no Required marker, so an omitted value stays at zero.
        ''' </summary>
        Public Property cotacao As Integer

    End Class

    ''' <summary>
    ''' No Validator or Required attribute is declared here, so Page, PageSize and numero_dias
    ''' default to zero when they are absent. empresaObraSel is a single string, whereas the
    ''' unpaginated request takes a list of ObraCotacaoRequest.
    ''' </summary>
    Public Class CotacaoConfirmacaoPendentePaginadaRequest

        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property empresaObraSel As String
        Public Property cotacao As Integer
        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property tipoConsultaAprovacao As String
        Public Property numero_dias As Integer
    End Class

    ''' <summary>
    ''' Holds empresa and obra as separate fields and also a combined empObras string, with nothing
    ''' in this class keeping the two in step.
    ''' </summary>
    Public Class ObrasUsuarioValidacao
        Public Property usuario As String
        Public Property DescValidacao As String
        Public Property empObras As String
        Public Property empresa As Short
        Public Property obra As String
    End Class

    ''' <summary>
    ''' Uses PascalCase names and an Integer Empresa, where the other requests in this file use
    ''' lowercase names and a Short empresa.
    ''' </summary>
    Public Class RetornarSimulacoesDVQRequest
        Public Property Usuario As String
        Public Property Departamento As String
        Public Property Cargo As String
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Cotacao As Integer

    End Class

    <Validator(GetType(ConsultarQuantidadeCotacaoPendentePorObraRequestValidation))>
    Public Class ConsultarQuantidadeCotacaoPendentePorObraRequest

        <Required>
        Public Property loginUsuario As String

        Public Property codigoDepartamento As String
        Public Property codigoCargo As String

        ''' <summary>
        ''' listaEmpObras has no Required marker here, unlike the same property on
        ''' CotacaoConfirmacaoPendenteRequest.
        ''' </summary>
        Public Property listaEmpObras As List(Of ObraCotacaoRequest)

    End Class

    ''' <summary>
    ''' Identifies a single quotation by company, site and quotation number, and all three are
    ''' marked Required.
    ''' </summary>
    <Validator(GetType(ConsultarItensCotacaoPorObraRequestValidation))>
    Public Class ConsultarItensCotacaoPorObraRequest

        <Required>
        Public Property empresa As Integer
        <Required>
        Public Property obra As String
        <Required>
        Public Property cotacao As Integer

    End Class

End Namespace
