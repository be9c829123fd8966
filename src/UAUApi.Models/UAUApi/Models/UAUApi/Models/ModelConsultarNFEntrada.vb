' Defines the filters for a query of incoming invoices and the FluentValidation rules that check
' how those filters combine. The Validator attribute ties the request type to
' ConsultarNFEntradaValidator, whose constructor registers conditional rules that are evaluated
' against the whole request.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.UAUApi.Models


    <Validator(GetType(ConsultarNFEntradaValidator))>
    Public Class ConsultarNFEntradaRequest

        Public Property ListaNFEntrada As List(Of NFEntrada)

        Public Property CodigoEmpresa As Nullable(Of Short)

        Public Property CodigoObra As String

        Public Property CnpjFornecedor As String

        Public Property CodigoFornecedor As String

        Public Property DataInicial As Nullable(Of Date)

        Public Property DataFinal As Nullable(Of Date)

        Public Property TipoPeriodo As TipoPeriodo

    End Class
    Public Class ConsultarNFEntradaValidator
        Inherits AbstractValidator(Of ConsultarNFEntradaRequest)

        Public Sub New()
            ' This guarded rule and the next one make the period all-or-nothing: sending only one
            ' date fails, and sending both or neither passes. The order of the two dates is not
            ' compared.
            [When](Function(c) Not IsNothing(c.DataFinal),
                 Sub() RuleFor(Function(c) c.DataInicial).NotNull().WithMessage("Data inicial deve ser informada ao preencher a final."))

            [When](Function(c) Not IsNothing(c.DataInicial),
                 Sub() RuleFor(Function(c) c.DataFinal).NotNull().WithMessage("Data final deve ser informada ao preencher a inicial."))

            ' Any non-null CodigoObra, even an empty string, requires CodigoEmpresa and is limited
            ' to five characters by the next rule.
            [When](Function(c) Not IsNothing(c.CodigoObra),
                 Sub() RuleFor(Function(c) c.CodigoEmpresa).NotNull().WithMessage("Código da empresa deve ser informado ao preencher o código da obra."))

            [When](Function(c) Not IsNothing(c.CodigoObra),
                 Sub() RuleFor(Function(c) c.CodigoObra).MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres."))

            ' Only the length is checked, not the content, so the 18-character formatted
            ' "12.345.678/0001-90" fails, while a null value skips the rule.
            RuleFor(Function(c) c.CnpjFornecedor).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(14).WithMessage("O campo de CPF/CNPJ do fornecedor deve possuir no máximo 14 caracteres.").When(Function(z) Not IsNothing(z.CnpjFornecedor))
        End Sub

    End Class


End Namespace
