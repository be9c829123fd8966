' Validates a request to generate a sale from a proposal using FluentValidation. The constructor
' registers rules on numeroProposta, dataVenda, diasProrrogacaoParcVencidas and usuarioCadVenda,
' and running the validator against a request returns every message that applies.
Imports FluentValidation
Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda
    Public Class GerarVendaDePropostaRequestValidation
        Inherits AbstractValidator(Of GerarVendaDePropostaRequest)

        Public Sub New()

            ' StopOnFirstFailure ends the chain at the first failing check, so a missing number
            ' reports only the NotNull message instead of all three.
            RuleFor(Function(c As GerarVendaDePropostaRequest) c.numeroProposta) _
             .Cascade(CascadeMode.StopOnFirstFailure) _
             .NotNull().WithMessage("O numero da proposta não pode estar vazio.") _
             .NotEmpty().WithMessage("O número da proposta não pode estar em branco.") _
             .GreaterThan(0).WithMessage("O número da proposta deve ser maior que 0.")

            ' The condition always returns True, so the date rule applies to every request.
            [When](Function(c) True, Sub()
                                         RuleFor(Function(c As GerarVendaDePropostaRequest) c.dataVenda).NotEmpty().WithMessage("A data da venda deve ser informada.")
                                     End Sub)

            ' Checks run in order and stop at the first failure, so -5 yields only the
            ' greater-or-equal message, while 1000 passes that check and fails the 0 to 999 range.
            RuleFor(Function(c As GerarVendaDePropostaRequest) c.diasProrrogacaoParcVencidas) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .GreaterThanOrEqualTo(0S).WithMessage("O campo diasProrrogacaoParcVencidas deve ser maior ou igual a 0.") _
                .InclusiveBetween(0S, 999S).WithMessage("O campo diasProrrogacaoParcVencidas deve estar entre 1 e 999")

            ' A missing user skips the length check entirely, while a 9-character user fails it.
            [When](Function(c) Not IsNothing(c.usuarioCadVenda), Sub()
                                                                     RuleFor(Function(c As GerarVendaDePropostaRequest) c.usuarioCadVenda) _
                                                                     .MaximumLength(8).WithMessage("O usuário de cadastro da venda deve possuir no máximo 8 caracteres.")
                                                                 End Sub)

        End Sub

    End Class
End Namespace
