' Validates one quotation entry of the approval-confirmation list, with each chained rule stopping
' at its first failure so that one message is reported per field. Company, quotation and
' simulation numbers must be positive, obra must be non-blank with at most 5 characters, and the
' user is required.
Imports FluentValidation
Imports UAUApi.Models.Cotacao

Namespace UAUApi.Models.Cotacao
    Public Class DadosAprovacaoConfirmacaoCotacaoPorObraRequestValidation
        Inherits AbstractValidator(Of CotacoesConfirmacaoAprovacao)
        Public Sub New()
            ' CShort(0) matches the Short type of empresa. For a value of 0, NotEmpty fails first
            ' because zero is the default, so the GreaterThan message appears only for negative
            ' values.
            RuleFor(Function(x) x.empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da empresa deve ser informado.").NotEmpty().WithMessage("O código da empresa não pode ficar em branco.").GreaterThan(CShort(0)).WithMessage("O código da empresa deve ser numérico e maior que zero.")
            RuleFor(Function(x) x.obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do obra deve ser informado.").NotEmpty().WithMessage("O código da obra não pode ficar em branco.").MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            RuleFor(Function(x) x.NumCotacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da cotação deve ser informado.").NotEmpty().WithMessage("O número da cotação não pode ficar em branco.").GreaterThan(0).WithMessage("O número da cotação deve ser numérico e maior que zero.")
            RuleFor(Function(x) x.numSimulacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da simulação deve ser informado.").NotEmpty().WithMessage("O número da simulação não pode ficar em branco.").GreaterThan(0).WithMessage("O número da simulação deve ser numérico e maior que zero.")
            ' This single check has no cascade. A total of 0.0 or below fails, while 0.01 passes.
            RuleFor(Function(x) x.totalCotacao).GreaterThan(0.0).WithMessage("O valor da cotação deve ser numérico.")
            ' Zero is accepted here, unlike the other numeric codes. With only one check, the
            ' cascade setting changes nothing.
            RuleFor(Function(x) x.codJustificativa).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O código de justificativa deve ser numérico e deve ser número maior ou igual a zero.")
            RuleFor(Function(x) x.usuario).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do usuário deve ser informado.").NotEmpty().WithMessage("O código do usuário não pode ficar em branco.")
        End Sub

    End Class
End Namespace
