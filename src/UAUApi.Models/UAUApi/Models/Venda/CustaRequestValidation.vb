' Checks each field of a CustaRequest against FluentValidation rules that are all declared once in
' the constructor and run later, when a caller validates an instance. Each property gets its own
' rule chain with CascadeMode.StopOnFirstFailure, so a property reports at most one Portuguese
' message, while failures from different properties are gathered together. The rules fall into
' four kinds: numeric ranges, strings with length limits, values that must not be empty, and flags
' restricted to 0 or 1.
Imports FluentValidation

Namespace UAUApi.Models.Venda
Public Class CustaRequestValidation : Inherits AbstractValidator(Of CustaRequest)
    Public Sub New()
        ' The bounds are Short literals, and 32767 is Short.MaxValue, so the range in effect only
        ' rejects 0 and negative codes. StopOnFirstFailure means a null value gets only the
        ' "vazio" message and the range check is skipped.
        RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure) _
                                      .NotNull().WithMessage("O campo código da empresa não pode estar vazio.") _
                                      .InclusiveBetween(1S, 32767S).WithMessage("O campo código da empresa deve estar entre 1 e 32767.")
        RuleFor(Function(t) t.Obra).Cascade(CascadeMode.StopOnFirstFailure) _
                                   .NotNull().WithMessage("O campo código da obra não pode estar vazio.") _
                                   .MaximumLength(5).WithMessage("O campo código da obra deve possuir no máximo 5 caracteres.")
        ' 2147483647 is Integer.MaxValue, so this range only rejects values of 0 or less.
        RuleFor(Function(x) x.Venda).Cascade(CascadeMode.StopOnFirstFailure) _
                                    .NotNull().WithMessage("O campo número da venda não pode estar vazio.") _
                                    .InclusiveBetween(1, 2147483647).WithMessage("O campo número da venda deve estar entre 1 e 2.147.483.647")
        ' 0R is a Double literal, so zero is accepted here, unlike PlanoIdx below, which uses
        ' GreaterThan and so rejects 0.
        RuleFor(Function(t) t.Valor).Cascade(CascadeMode.StopOnFirstFailure) _
                                    .NotNull().WithMessage("O campo valor não pode estar vazio.") _
                                    .GreaterThanOrEqualTo(0R).WithMessage("O campo valor deve ser maior ou igual a 0.")
        ' NotNull runs first, so the Must lambda never receives a null value. For example, Origem
        ' = 2 passes NotNull, fails Must, and yields only the "0 - Obra ou 1 - Administração"
        ' message.
        RuleFor(Function(t) t.Origem).Cascade(CascadeMode.StopOnFirstFailure) _
                                     .NotNull().WithMessage("O campo origem custa não pode estar vazio.") _
                                     .Must(Function(s) s = 0 Or s = 1).WithMessage("O campo origem custa deve ser: 0 - Obra ou 1 - Administração.")
        RuleFor(Function(w) w.PlanoIdx).Cascade(CascadeMode.StopOnFirstFailure) _
                                       .NotNull().WithMessage("O campo grupo de plano indexador não pode estar vazio.") _
                                       .GreaterThan(0S).WithMessage("O campo grupo de plano indexador deve ser maior que 0.")
        ' Unlike most other rules, this chain has no NotNull step, so the range check is the only
        ' one applied to Tipo.
        RuleFor(Function(x) x.Tipo).Cascade(CascadeMode.StopOnFirstFailure) _
                                   .InclusiveBetween(1, 2147483647).WithMessage("O campo tipo da custa deve estar entre 1 e 2.147.483.647")
        ' The checks run in order: NotNull, then NotEmpty, which also rejects "" and
        ' whitespace-only text, then a length limit. For example, "ABCDEF" passes the first two
        ' and fails MaximumLength(5) with six characters.
        RuleFor(Function(x) x.Frequencia).Cascade(CascadeMode.StopOnFirstFailure) _
                                         .NotNull().WithMessage("O campo freqüência de vencimento não pode estar vazio.") _
                                         .NotEmpty().WithMessage("o campo freqüência de vencimento não pode estar em branco.") _
                                         .MaximumLength(5).WithMessage("o campo freqüência de vencimento deve possuir no máximo 5 caracteres.")
        RuleFor(Function(h) h.Reajuste).Cascade(CascadeMode.StopOnFirstFailure) _
                                       .NotNull().WithMessage("O campo indice de reajuste não pode estar vazio.") _
                                       .NotEmpty().WithMessage("O campo indice de reajuste não pode estar em branco.") _
                                       .MaximumLength(5).WithMessage("O campo indice de reajuste deve possuir no máximo 5 caracteres.")
        ' NotEmpty also rejects the type's default value, so it can catch an unset date that
        ' NotNull lets through.
        RuleFor(Function(t) t.DtVencimento).Cascade(CascadeMode.StopOnFirstFailure) _
                                           .NotNull().WithMessage("O campo data de vencimento não pode estar vazio.") _
                                           .NotEmpty().WithMessage("O campo data de vencimento não pode estar em branco.")
        RuleFor(Function(w) w.DtReajuste).Cascade(CascadeMode.StopOnFirstFailure) _
                                         .NotNull().WithMessage("O campo data calculo reajuste não pode estar vazio.") _
                                         .NotEmpty().WithMessage("O campo data calculo reajuste não pode estar em branco.")
        ' This chain also has no NotNull step, so only the 1 to Integer.MaxValue range is checked.
        RuleFor(Function(x) x.PadraoCobranca).Cascade(CascadeMode.StopOnFirstFailure) _
                                             .InclusiveBetween(1, 2147483647).WithMessage("O campo padrão de cobrança deve estar entre 1 e 2.147.483.647")
        ' This is the same 0/1 flag pattern used for the other Cobrar fields that follow: NotNull
        ' first, then Must accepts exactly 0 (Não) or 1 (Sim).
        RuleFor(Function(c) c.CobrarJurosAtraso).Cascade(CascadeMode.StopOnFirstFailure) _
                                                .NotNull().WithMessage("O campo cobrar juros por atraso custa não pode estar vazio.") _
                                                .Must(Function(c) c = 0 Or c = 1).WithMessage("O campo cobrar juros por atraso custa deve ser: 0 - Não ou 1 - Sim.")
        RuleFor(Function(c) c.CobrarMulta).Cascade(CascadeMode.StopOnFirstFailure) _
                                          .NotNull().WithMessage("O campo cobrar multa custa não pode estar vazio.") _
                                          .Must(Function(c) c = 0 Or c = 1).WithMessage("O campo cobrar multa custa deve ser: 0 - Não ou 1 - Sim.")
        RuleFor(Function(c) c.CobrarCorrecao).Cascade(CascadeMode.StopOnFirstFailure) _
                                             .NotNull().WithMessage("O campo cobrar correção custa não pode estar vazio.") _
                                             .Must(Function(c) c = 0 Or c = 1).WithMessage("O campo cobrar correção custa deve ser: 0 - Não ou 1 - Sim.")
        RuleFor(Function(c) c.CobrarImposto).Cascade(CascadeMode.StopOnFirstFailure) _
                                             .NotNull().WithMessage("O campo cobrar imposto custa não pode estar vazio.") _
                                             .Must(Function(c) c = 0 Or c = 1).WithMessage("O campo cobrar imposto custa deve ser: 0 - Não ou 1 - Sim.")
        RuleFor(Function(c) c.CobrarTxAdm).Cascade(CascadeMode.StopOnFirstFailure) _
                                          .NotNull().WithMessage("O campo cobrar taxa de administração custa não pode estar vazio.") _
                                          .Must(Function(c) c = 0 Or c = 1).WithMessage("O campo cobrar taxa de administração custa deve ser: 0 - Não ou 1 - Sim.")
        ' This is the last flag rule, and it follows the same 0/1 pattern as the other Cobrar
        ' fields.
        RuleFor(Function(c) c.CobrarRepasseLocador).Cascade(CascadeMode.StopOnFirstFailure) _
                                                   .NotNull().WithMessage("O campo repassar valor locador custa não pode estar vazio.") _
                                                   .Must(Function(c) c = 0 Or c = 1).WithMessage("O campo repassar valor locador custa deve ser: 0 - Não ou 1 - Sim.")
    End Sub
End Class
End Namespace
