' Validates a batch request that deletes service progress entries on a contract: company and
' contract codes must be positive, the logged user gets the same Nothing check and 8-character cap
' as the batch progress request, and each avancos entry is checked by AvancoValidator.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos

    ''' <summary>
    ''' Validação para requests de exclusão de acompanhamento de serviço de contrato em lote.
    ''' </summary>
    Public Class ExcluirAcompanhamentoServicoDeContratoEmLoteRequestValidation
        Inherits AbstractValidator(Of ExcluirAcompanhamentoServicoDeContratoEmLoteRequest)

        Public Sub New()

            RuleFor(Function(x) x.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            RuleFor(Function(x) x.contrato_servico).GreaterThan(0).WithMessage("O código do contrato do serviço deve ser maior que 0.")

            [When](Function(x) IsNothing(x.usuario_logado), Sub()
                                                              RuleFor(Function(x) x.usuario_logado).NotEmpty().WithMessage("O usuário deve ser informado.")
                                                          End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.usuario_logado), Sub()
                                                                             RuleFor(Function(x) x.usuario_logado).MaximumLength(8).WithMessage("O usuário logado deve ter no máximo 8 caracteres.")
                                                                         End Sub)

            ' Each element of avancos is validated separately, and its failures are reported with
            ' the element's index in the property path.
            RuleForEach(Function(x) x.avancos).SetValidator(New AvancoValidator())

        End Sub
    End Class
End Namespace
