' Validates one PropostaParamModeloVenda installment parameter with FluentValidation, declaring
' one rule per property in the constructor. Every rule cascades with StopOnFirstFailure, so each
' property reports at most one Portuguese message: the first check in its chain that fails. The
' chains combine presence checks, length caps on the code strings, an upper limit of 1 on the flag
' fields and a 0 to 999 range on the delay-days field.
Imports FluentValidation
Imports UAUApi.Models.ModeloVenda

Namespace UAUApi.Models.ModeloVenda
    Public Class ParametroModeloVendaRequestValidation
        Inherits AbstractValidator(Of PropostaParamModeloVenda)

        Public Sub New()

            ' NotEmpty also fails on a type's default value, so a zero here is reported with the
            ' blank message before GreaterThan runs. GreaterThan therefore only reports values
            ' below zero.
            RuleFor(Function(x) x.numParametro).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número do parametro não pode estar vazio.").NotEmpty().WithMessage("O número do parametro não pode estar em branco.").GreaterThan(0).
                        WithMessage("O número do parametro deve ser maior que zero.")

            RuleFor(Function(x) x.numParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A quantidade de parcela não pode estar vazio.").NotEmpty().WithMessage("A quantidade de parcela não pode estar em branco.").GreaterThan(0).
                        WithMessage("A quantidade de parcela deve ser maior que zero.")

            ' The installment value and total get presence checks only, with no sign or range
            ' limit, so any non-default amount passes.
            RuleFor(Function(x) x.valorParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O valor parcela não pode estar vazio.").NotEmpty().WithMessage("O valor parcela não  pode estar em branco.")

            RuleFor(Function(x) x.valorTotalParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O valor total da parcela não pode estar vazio.").NotEmpty().WithMessage("O valor total da parcela não pode estar em branco.")

            ' No NotEmpty follows NotNull here, so a default value such as zero is accepted. The
            ' same presence-only check applies to juros, amortizacao, planoIndexParcela and
            ' competencia.
            RuleFor(Function(x) x.percentualParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O percentual parcela não pode estar vazio.")

            ' Only an upper bound of 1 is applied, so a value of 2 yields the 0-or-1 message. The
            ' same single limit shapes beginEnd, JurosComJuros, carenciaAtraso and both pro rata
            ' flags.
            RuleFor(Function(x) x.tipoValor).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O valor fixo da parcela não pode estar vazio.").LessThanOrEqualTo(1).
                        WithMessage("O valor fixo da parcela deve ser 0 (percentual) ou 1 (valor)")

            ' Each date rule rejects a missing date and, through NotEmpty, the type's default date
            ' value.
            RuleFor(Function(x) x.dataParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de cadastro da parcela não pode estar vazio.").NotEmpty().WithMessage("A data de cadastro da parcela não  pode estar em branco.")

            RuleFor(Function(x) x.dataReajuste).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de reajuste da parcela não pode estar vazio.").NotEmpty().WithMessage("A data de reajuste da parcela não  pode estar em branco.")

            RuleFor(Function(x) x.dataJuros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de juros da parcela não pode estar vazio.").NotEmpty().WithMessage("A data de juros da parcela não  pode estar em branco.")
            RuleFor(Function(x) x.juros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O juros da parcela não pode estar vazio.")
            ' For strings, NotEmpty also rejects whitespace-only text. Text that passes it is then
            ' capped at 3 characters, so "ABCD" fails with the length message.
            RuleFor(Function(x) x.tipoParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo de parcela não pode estar vazio.").NotEmpty().WithMessage("O tipo de parcela não pode estar em branco.").MaximumLength(3).WithMessage("O tipo de parcela deve possuir no máximo 3 caracteres.")

            ' Same chain as tipoParcela but capped at 5 characters, so a 6-character code such as
            ' "ABCDEF" fails the length check.
            RuleFor(Function(x) x.frequencia).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo de vencimento não pode estar vazio.").NotEmpty().WithMessage("O tipo de vencimento não pode estar em branco.").MaximumLength(5).WithMessage("O tipo de parcela deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.beginEnd).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O bengin end da parcela não pode estar vazio.").LessThanOrEqualTo(1).
                        WithMessage("O begin end da parcela deve ser 0 (begin) ou 1 (end)")
            RuleFor(Function(x) x.amortizacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O amortização da parcela não pode estar vazio.")
            ' The adjustment index code follows the same pattern, with a 5-character cap after the
            ' presence and blank checks.
            RuleFor(Function(x) x.reajuste).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O índice de reajuste da parcela não pode estar vazio.").NotEmpty().WithMessage("O índice de reajuste da parcela não pode estar em branco.").MaximumLength(5).WithMessage("O índice de reajuste da parcela deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.JurosComJuros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("Cobrar juros com juros não pode estar vazio.").LessThanOrEqualTo(1).WithMessage("cobrar juros com juros da parcela deve ser 0 (não) ou 1 (sim)")
            RuleFor(Function(x) x.planoIndexParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O plano indexador da parcela não pode estar vazio.")
            RuleFor(Function(x) x.carenciaAtraso).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("Cobrar carrência por atraso da parcela não pode estar vazio.").LessThanOrEqualTo(1).WithMessage("Cobrar carrência por atraso da parcela deve ser 0 (não) ou 1 (sim)")
            ' The two bounds overlap at the bottom. -1 stops at GreaterThanOrEqualTo with its own
            ' message, while 1000 passes that check and fails InclusiveBetween, which reports the
            ' 0 to 999 range.
            RuleFor(Function(x) x.carenciaAtrasoCorrecao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("Cobrar carrência por atraso e correção da parcela não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("A quantidade de dias em atraso deve ser maior ou igual a 0.").InclusiveBetween(0, 999).WithMessage("A quantidade de dias em atraso deve estar entre 0 e 999.")
            RuleFor(Function(x) x.cobrarJurosProRata).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O Cobrar juros pro rata da parcela não pode estar vazio.").LessThanOrEqualTo(1).WithMessage("Cobrar juros pro rata da parcela deve ser 0 (não) ou 1 (sim)")
            RuleFor(Function(x) x.cobrarJurosProRataPrimeiroMes).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("Cobrar juros pro rata primeiro mês da parcela não pode estar vazio.").LessThanOrEqualTo(1).
                        WithMessage("Cobrar juros pro rata primeiro mês da parcela deve ser 0 (não) ou 1 (sim)")
            RuleFor(Function(x) x.competencia).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O competencia da parcela não pode estar vazio.")
        End Sub

    End Class

End Namespace
