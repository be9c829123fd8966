' Declares two FluentValidation validators for payment-process discounts: one checks a discount
' applied to an installment (DescontoParcela), the other a discount linked to a process
' (ProcessoVinculado). Each constructor registers the property rules once, and the checks run
' later when Validate is called on an instance, with every failing rule adding its message to the
' result. Rules using StopOnFirstFailure report at most one message per property, in the order
' their checks are chained. Fields with only a MaximumLength rule are optional, because
' FluentValidation's length check passes null.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoDescontoRequestValidation
        Inherits AbstractValidator(Of DescontoParcela)

        Public Sub New()
            'DESCONTO DA PARCELA
            RuleFor(Function(x) x.Descricao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo Descricao para desconto da parcela não pode estar vazio.").NotEmpty().WithMessage("O campo Descricao para desconto da parcela não pode estar em branco.").MaximumLength(150).WithMessage("O campo Descricao para desconto da parcela deve possuir no máximo 150 caracteres.")
            ' Only strictly positive values pass, so 0 fails and 0.01 passes.
            RuleFor(Function(x) x.Valor).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0.0).WithMessage("O campo Valor do desconto da parcela deve ser maior que 0.")
            ' DateTime.Today is read when the constructor runs, for both the comparison and the
            ' message text, so an instance kept past midnight still compares against the day it
            ' was built. A due date of today passes, and yesterday fails.
            RuleFor(Function(x) x.DataVencimento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de vencimento do desconto da parcela não pode estar vazio.").NotEmpty().WithMessage("A data de vencimento do desconto da parcela não pode estar em branco.").GreaterThanOrEqualTo(DateTime.Today).WithMessage("A data de vencimento do desconto da parcela não pode ser inferior a data atual " & DateTime.Today)

            ' Cap and the accounting history are optional for installment discounts: null or empty
            ' passes, and only the length is bounded.
            RuleFor(Function(x) x.Cap).MaximumLength(30).WithMessage("O campo Cap do desconto da parcela deve possuir no máximo 30 caracteres.")
            RuleFor(Function(x) x.HistoricoLancamentoContabil).MaximumLength(500).WithMessage("O campo HistoricoLancamentoContabil de desconto da parcela deve possuir no máximo 500 caracteres.")
        End Sub
    End Class

    ''' <summary>
    ''' Unlike the installment validator, this one makes Cap, supplier code, payee name, process
    ''' item and fiscal work code mandatory.
    ''' </summary>
    Public Class ProcessoDescontoVinculadoRequestValidation
        Inherits AbstractValidator(Of ProcessoVinculado)

        Public Sub New()
            'DESCONTO VINCULADO
            RuleFor(Function(x) x.Descricao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A descrição do desconto vinculado não pode estar vazio.").NotEmpty().WithMessage("A descrição do desconto vinculado não pode estar em branco.").MaximumLength(150).WithMessage("A descrição do desconto vinculado deve possuir no máximo 150 caracteres.")
            ' As in the installment rule, the cutoff date and the date shown in the message are
            ' fixed when this validator is created.
            RuleFor(Function(x) x.DataVencimento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de vencimento do desconto vinculado não pode estar vazio.").NotEmpty().WithMessage("A data de vencimento do desconto vinculado não pode estar em branco.").GreaterThanOrEqualTo(DateTime.Today).WithMessage("A data de vencimento do desconto vinculado não pode ser inferior a data atual " & DateTime.Today)
            RuleFor(Function(x) x.Valor).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0.0).WithMessage("O valor do desconto vinculado deve ser maior que 0.")
            ' This chain stops at its first failing check. A null Cap reports only the empty
            ' message.
            RuleFor(Function(x) x.Cap).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O cap do desconto vinculado não pode estar vazio.").NotEmpty().WithMessage("O cap do desconto vinculado não pode estar em branco.").MaximumLength(30).WithMessage("O cap do desconto vinculado deve possuir no máximo 30 caracteres.")
            ' A supplier code of 0 or below fails the second check. A null one reports only the
            ' "vazio" message.
            RuleFor(Function(x) x.CodigoFornecedor).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do fornecedor do desconto vinculado não pode estar vazio.").GreaterThan(0).WithMessage("O código do fornecedor do desconto vinculado deve ser maior que 0.")
            RuleFor(Function(x) x.Nominal).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O cheque nominal do desconto vinculado não pode estar vazio.").NotEmpty().WithMessage("O cheque nominal do desconto vinculado não pode estar em branco.").MaximumLength(150).WithMessage("O cheque nominal do desconto vinculado deve possuir no máximo 150 caracteres.")
            RuleFor(Function(x) x.ItemProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O item do processo de pagamento do desconto vinculado não pode estar vazio.").NotEmpty().WithMessage("O item do processo de pagamento do desconto vinculado não pode estar em branco.").MaximumLength(10).WithMessage("O item do processo de pagamento do desconto vinculado deve possuir no máximo 10 caracteres.")
            ' ObraFiscal accepts at most 5 characters, so a 6-character code fails after passing
            ' the null and blank checks.
            RuleFor(Function(x) x.ObraFiscal).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da obra fiscal do desconto vinculado não pode estar vazio.").NotEmpty().WithMessage("O código da obra fiscal do desconto vinculado não pode estar em branco.").MaximumLength(5).WithMessage("O código da obra fiscal do desconto vinculado deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.HistoricoLancamentoContabilPagar).MaximumLength(500).WithMessage("O histórico de lançamento contábil do desconto vinculado deve possuir no máximo 500 caracteres.")
            RuleFor(Function(x) x.HistoricoLancamentoContabilPago).MaximumLength(500).WithMessage("O histórico de lançamento contábil pago do desconto vinculado deve possuir no máximo 500 caracteres.")
            ' Cascade here governs a single check, so the category stays optional and only values
            ' longer than 5 characters fail.
            RuleFor(Function(x) x.CategoriaMovimentacaoFinanceira).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("A categoria de movimentação financeira do desconto vinculado deve possuir no máximo 5 caracteres.")
        End Sub
    End Class
End Namespace
