' Request models for the purchase requisition endpoints. They cover listing and counting pending
' requisitions, fetching a requisition's items, item details, item links and item approvals, and
' approving or disapproving requisitions in batches. DataAnnotations `Required` marks mandatory
' fields. The `Validator` attribute links the approve and disapprove classes to FluentValidation
' validators. The two validators at the end check each requisition in a batch: company above zero,
' site code non-empty and at most 5 characters, and requisition number above zero.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.RequisicaoDeCompra

    ''' <summary>
    ''' Filter and paging input for pending requisitions. The numeric filters are value types, so
    ''' when they are omitted they arrive as 0 rather than null, and consumers must treat 0 as "no
    ''' filter".
    ''' </summary>
    Public Class RetornarRequisicaoCompraPendenteAgrupadasRequest
        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property numeroRequisicao As Integer
        Public Property codFornecedor As Integer
        ''' <summary>
        ''' Each entry pairs a company with a site code. This lets one query span several sites.
        ''' </summary>
        Public Property listaEmpObras As List(Of ObraRequisicaoCompraRequest)

        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property tipoConsultaAprovacao As String
        Public Property numero_dias As Integer
    End Class

    Public Class RetornarQuantidadeRequisicoesCompraPendentesRequest
        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property listaEmpObras As List(Of ObraRequisicaoCompraRequest)
    End Class

    Public Class RequisicaoCompraPendenteRequest
        Public Property usuario As String
        ''' <summary>
        ''' `Required` only tests for null, and a non-nullable `Short` is never null. An omitted
        ''' `Empresa` therefore passes this check as 0.
        ''' </summary>
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        Public Property departamento As String
        Public Property cargo As String
        ''' <summary>
        ''' The requisition number is text here, but the approve and disapprove requests use
        ''' `Integer`. Any conversion between the two forms is left to the consumer.
        ''' </summary>
        Public Property NumeroRequisicao As String
        Public Property codFornecedor As Integer
    End Class

    Public Class RetornarItensRequisicaoCompraRequest
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property NumeroRequisicao As String
    End Class

    Public Class RetornarDetalhesItemRequisicaoCompraRequest
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property NumeroRequisicao As String
        <Required>
        Public Property CodItem As String
    End Class

    Public Class RetornarVinculoPLItemRequisicaoCompraRequest
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        ''' <summary>
        ''' Unlike the sibling item requests, the requisition number is optional here. The item
        ''' lookup may therefore run with only company, site and item code.
        ''' </summary>
        Public Property NumeroRequisicao As String
        <Required>
        Public Property CodItem As String
    End Class

    Public Class RetornarAprovacoesItemRequisicaoCompraRequest
        <Required>
        Public Property Empresa As Short
        <Required>
        Public Property Obra As String
        <Required>
        Public Property NumeroRequisicao As String
        <Required>
        Public Property CodItem As String
    End Class

    ''' <summary>
    ''' Wraps several requisitions that are approved together, along with an optional justification
    ''' code and note. `Required` rejects a null list but accepts an empty one.
    ''' </summary>
    <Validator(GetType(AprovarRequisicoesCompraRequestValidation))>
    Public Class AprovarRequisicoesCompraRequest
        <Required>
        Public Property Requisicoes As List(Of AprovarRequisicaoCompraRequest)
        Public Property Departamento As String
        Public Property Cargo As String
        Public Property CodJustificativa As Integer
        Public Property ObsJustificativa As String
    End Class

    <Validator(GetType(DesaprovarRequisicoesCompraRequestValidation))>
    Public Class DesaprovarRequisicoesCompraRequest
        <Required>
        Public Property Requisicoes As List(Of DesaprovarRequisicaoCompraRequest)
        Public Property CodJustificativaDesaprovacao As Integer
        Public Property ObsJustificativaDesaprovacao As String
    End Class

    ''' <summary>
    ''' Pairs a user with a validation description. It holds both a combined `empObras` text and a
    ''' single company/site pair.
    ''' </summary>
    Public Class ObrasUsuarioValidacao
        Public Property usuario As String
        Public Property DescValidacao As String
        Public Property empObras As String

        Public Property empresa As Short
        Public Property obra As String
    End Class

    <Validator(GetType(AprovarRequisicaoCompraRequestValidation))>
    Public Class AprovarRequisicaoCompraRequest

        <Required>
        Public Property Empresa As Integer
        <Required>
        Public Property Obra As String
        <Required>
        Public Property NumRequisicao As Integer

    End Class

    <Validator(GetType(DesaprovarRequisicaoCompraRequestValidation))>
    Public Class DesaprovarRequisicaoCompraRequest

        <Required>
        Public Property Empresa As Integer
        <Required>
        Public Property Obra As String
        <Required>
        Public Property NumRequisicao As Integer

    End Class

    ''' <summary>
    ''' The company/site pair that the listing and counting requests carry in `listaEmpObras`.
    ''' </summary>
    Public Class ObraRequisicaoCompraRequest

        <Required>
        Public Property empresa As Short
        <Required>
        Public Property obra As String

    End Class

    Public Class AprovarRequisicaoCompraRequestValidation
        Inherits AbstractValidator(Of AprovarRequisicaoCompraRequest)

        ''' <summary>
        ''' `StopOnFirstFailure` makes each property report only its first broken rule.
        ''' </summary>
        Public Sub New()
            ' `Empresa` is an `Integer`, so `NotNull` always passes. `NotEmpty` rejects the
            ' default 0 with the "blank" message, and `GreaterThan(0)` catches negatives. For
            ' example, -3 passes the first two checks and fails the third.
            RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da empresa deve ser informado.").NotEmpty.WithMessage("O código da empresa não pode ficar em branco.").GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
            ' Each failure stops the chain: null gets the first message, "" gets the second, and a
            ' six-character code such as "ABCDEF" fails `MaximumLength(5)`.
            RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código do obra deve ser informado.").NotEmpty.WithMessage("O código da obra não pode ficar em branco.").MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            ' Works like the company rule: 0 fails `NotEmpty` and a negative number fails
            ' `GreaterThan(0)`.
            RuleFor(Function(x) x.NumRequisicao).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O número da requisição de compra deve ser informado.").NotEmpty.WithMessage("O número da requisição de compra não pode ficar em branco.").GreaterThan(0).WithMessage("O número da requisição de compra deve ser numérico e maior que zero.")
        End Sub
    End Class

    Public Class DesaprovarRequisicaoCompraRequestValidation
        Inherits AbstractValidator(Of DesaprovarRequisicaoCompraRequest)

        Public Sub New()
            ' The rules match the approve validator exactly, so a requisition that may be approved
            ' has the same identifying fields as one that may be disapproved. If these limits
            ' change, both validators must be changed together.
            RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da empresa deve ser informado.").NotEmpty.WithMessage("O código da empresa não pode ficar em branco.").GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
            RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código do obra deve ser informado.").NotEmpty.WithMessage("O código da obra não pode ficar em branco.").MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            RuleFor(Function(x) x.NumRequisicao).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O número da requisição de compra deve ser informado.").NotEmpty.WithMessage("O número da requisição de compra não pode ficar em branco.").GreaterThan(0).WithMessage("O número da requisição de compra deve ser numérico e maior que zero.")
        End Sub
    End Class
End Namespace
