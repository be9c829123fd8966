' Defines FluentValidation rules for two request types, a plain one and a paginated one. Each
' validator registers its rules in its constructor, so the rules exist as soon as an instance is
' built, and a caller gets the Portuguese messages back from Validate. The paginated validator
' repeats the same three base rules and adds checks on Page and PageSize.
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
    Public Class ExportarOrcamentoEstruturaRequestValidation
        Inherits AbstractValidator(Of ExportarOrcamentoEstruturaRequest)

        Public Sub New()

            ' Zero and negative codes are rejected: 0 fails and 1 passes.
            RuleFor(Function(c As ExportarOrcamentoEstruturaRequest) c.empresa) _
                                                        .GreaterThan(0) _
                                                        .WithMessage("O código da empresa é inválido.")

            ' NotEmpty rejects Nothing, "" and whitespace-only text, and MaximumLength(5) lets
            ' "12345" pass and "123456" fail. WithMessage attaches only to the MaximumLength
            ' check, so an empty value gets FluentValidation's default NotEmpty message.
            RuleFor(Function(c As ExportarOrcamentoEstruturaRequest) c.obra) _
                                                        .NotEmpty() _
                                                        .MaximumLength(5) _
                                                        .WithMessage("O código da obra deve ser informado e ter no máximo 5 caracteres.")

            RuleFor(Function(c As ExportarOrcamentoEstruturaRequest) c.orcamento) _
                                                        .GreaterThan(0) _
                                                        .WithMessage("O número do orçamento deve ser informado.")
        End Sub
    End Class

    ''' <summary>
    ''' Keep these base rules in step with the non-paginated validator, because they are copied
    ''' rather than shared.
    ''' </summary>
    Public Class ExportarOrcamentoEstruturaRequestPaginadaValidation
        Inherits AbstractValidator(Of ExportarOrcamentoEstruturaRequestPaginada)

        Public Sub New()
            RuleFor(Function(c As ExportarOrcamentoEstruturaRequestPaginada) c.empresa) _
                                                        .GreaterThan(0) _
                                                        .WithMessage("O código da empresa é inválido.")

            RuleFor(Function(c As ExportarOrcamentoEstruturaRequestPaginada) c.obra) _
                                                        .NotEmpty() _
                                                        .MaximumLength(5) _
                                                        .WithMessage("O código da obra deve ser informado e ter no máximo 5 caracteres.")

            RuleFor(Function(c As ExportarOrcamentoEstruturaRequestPaginada) c.orcamento) _
                                                        .GreaterThan(0) _
                                                        .WithMessage("O número do orçamento deve ser informado.")

            ' Both paging values must be at least 1. Neither has an upper limit, so a PageSize of
            ' 100000 passes.
            RuleFor(Function(c As ExportarOrcamentoEstruturaRequestPaginada) c.Page) _
                                                        .GreaterThan(0) _
                                                        .WithMessage("A página deve ser informada e ter valor superior a 0.")

            RuleFor(Function(c As ExportarOrcamentoEstruturaRequestPaginada) c.PageSize) _
                                                        .GreaterThan(0) _
                                                        .WithMessage("Quantidade de registros por página deve ser informada e ter valor superior a 0.")
        End Sub
    End Class
End Namespace
