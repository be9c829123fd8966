' Validates a CapImportacaoCustasRequest by checking thirteen string code properties with the same
' two-step rule: the value must differ from an empty string and be 1 to 30 characters long. The
' rules are registered once in the constructor, and FluentValidation applies them on each
' validation call. Each chain stops at its first failure, so each property reports at most one
' error.
Imports FluentValidation

Namespace UAUApi.Models.Venda

''' <summary>
''' 9760 - Conta-corrente de Transferência - 17 - Importação de Custas 
''' Validações implementadas de acordo com o catálogo de validações da aplicação.
''' </summary>
Public Class CapParcelaCustaRequestValidation
    Inherits AbstractValidator(Of CapImportacaoCustasRequest)

    ''' <summary>
    ''' A null property passes both steps, since NotEqual only compares against the empty string and
    ''' FluentValidation's length check skips null values; a blank value such as two spaces also
    ''' passes, being non-empty and 2 characters long.
    ''' </summary>
    Sub New()

        ' Only the Length step carries the custom text, because WithMessage binds to the validator
        ' just before it: an empty string fails NotEqual with FluentValidation's default message,
        ' while a 31-character value passes NotEqual, fails Length(1, 30) and reports the
        ' Portuguese message.
        RuleFor(Function(c) c.CapPrincipal).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O código do cap principal [CapPrincipal] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapAcrescimo).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O código do cap do acréscimo [CapAcrescimo] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapDesconto).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O código do cap de desconto [CapDesconto] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapDescontoCusta).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de desconto de custas [CapDescontoCusta] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapDescontoAntecipacao).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de desconto de antecipação [CapDescontoAntecipacao] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapCorrecao).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de correção [CapCorrecao] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapCorrecaoAtraso).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de correção por atraso [CapCorrecaoAtraso] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapDescontoCondicional).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de desconto condicional [CapDescontoCondicional] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapJuros).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de juros contratual [CapJuros] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapJurosAtraso).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de juros por atraso [CapJurosAtraso] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapMulta).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de multa [CapMulta] deve ter no máximo 30 caracteres.")
        RuleFor(Function(c) c.CapRepasse).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de repasse [CapRepasse] deve ter no máximo 30 caracteres.")
        ' Same pattern as the lines above, so a new code property added here needs its own rule to
        ' be checked.
        RuleFor(Function(c) c.CapTaxaBoleto).Cascade(CascadeMode.StopOnFirstFailure).NotEqual(String.Empty).Length(1, 30).WithMessage("O códigodo cap de taxa de boleto [CapTaxaBoleto] deve ter no máximo 30 caracteres.")
    End Sub

End Class
End Namespace
