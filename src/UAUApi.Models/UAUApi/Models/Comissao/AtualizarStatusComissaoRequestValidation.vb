' Validates a request that changes a commission's status, with one FluentValidation rule per
' property built in the constructor. All the rules run, so one request can fail on several
' properties. Each rule stops at its first failing check, so each property reports at most one
' message.
Imports FluentValidation
Imports UAUApi.Models.Comissao

Namespace UAUApi.Models.Comissao
    Public Class AtualizarStatusComissaoRequestValidation
        Inherits AbstractValidator(Of AtualizarStatusComissaoRequest)
        Public Sub New()
            ' The checks run null, then empty, then range. A value of -3 passes the first two and
            ' fails only the 1 to 32767 range.
            RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da empresa não pode estar vazio.").NotEmpty.WithMessage("O código da empresa não pode estar em branco.").InclusiveBetween(1S, Short.MaxValue).WithMessage("O código da empresa deve estar entre 1 e 32767.")

            ' Length is counted in characters: a five-character code passes and a six-character
            ' one fails. A whitespace-only string fails NotEmpty before the length check runs.
            RuleFor(Function(x) x.codigoObra).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da obra não pode estar vazio.").NotEmpty.WithMessage("O código da obra não pode estar em branco.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

            ' Same shape as the company-code rule, but over the whole positive Integer range. The
            ' next two rules repeat it for the person and commission numbers.
            RuleFor(Function(x) x.numeroVenda).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O número da venda não pode estar vazio.").NotEmpty.WithMessage("O número da venda não pode estar em branco.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O número da venda deve estar entre 1 e 2.147.483.647")

            RuleFor(Function(x) x.codigoPessoa).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da pessoa não pode estar vazio.").NotEmpty.WithMessage("O código da pessoa não pode estar em branco.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da pessoa deve estar entre 1 e 2.147.483.647")

            RuleFor(Function(x) x.numeroComissao).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O número da comissão não pode estar vazio.").NotEmpty.WithMessage("O número da comissão não pode estar em branco.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O número da comissão deve estar entre 1 e 2.147.483.647")

            ' Only the four listed codes pass Must. For example, 3 gets through the null and empty
            ' checks and then fails with the message that lists the allowed statuses.
            RuleFor(Function(x) x.statusControleComissao).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O status da comissão não pode estar vazio.").NotEmpty.WithMessage("O status da comissão não pode estar em branco.").
            Must(Function(x) x = 0 OrElse
                            x = 1 OrElse
                            x = 2 OrElse
                            x = 4).WithMessage("O status da comissão deve ser: 0 - Não liberada, 1 - Liberada, 2 - Paga ou 4 - Bloqueada.")

            ' Only presence is required here. No length or format limit applies to the login.
            RuleFor(Function(x) x.loginUsuario).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O login do usuário não pode estar vazio.").NotEmpty.WithMessage("O login do usuário não pode estar em branco.")

        End Sub

    End Class
End Namespace
