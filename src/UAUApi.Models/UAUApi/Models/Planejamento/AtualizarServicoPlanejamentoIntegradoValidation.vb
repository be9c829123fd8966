Imports FluentValidation

Namespace UAUApi.Models.Planejamento
Public Class AtualizarServicoPlanejamentoIntegradoValidation
    Inherits AbstractValidator(Of AtualizarServicoPlanejamentoIntegrado)

    'Valida o CodigoExterno|Validação do campo CodigoExterno quando nulo
    'Valida o CodigoExterno quando preenchido
    'valida o Usuario quando nulo


    Sub New()

        'Validação do campo CodigoExterno quando nulo
        [When](Function(c) String.IsNullOrEmpty(c.CodigoExterno),
        Sub()
            ' CodigoExterno is always Nothing or empty inside this branch, so NotEmpty always
            ' fails. It serves only to return the required message.
            RuleFor(Function(c) c.CodigoExterno) _
            .NotEmpty() _
            .WithMessage("O código externo deve ser informado.")
        End Sub)

        'Validação do campo CodigoExterno quando preenchido
        [When](Function(c) Not IsNothing(c.CodigoExterno),
        Sub()
            RuleFor(Function(c) c.CodigoExterno) _
            .MaximumLength(20) _
                 .WithMessage("O código externo deve ter no máximo 20 caracteres.")
        End Sub)

        'validação do campo 'usuario'
        [When](Function(c) String.IsNullOrEmpty(c.Usuario),
        Sub()
            ' A null or empty Usuario is rejected. Its length is never checked.
            RuleFor(Function(c) c.Usuario) _
            .NotEmpty() _
            .WithMessage("O código do usuário deve ser informado.")
        End Sub)

    End Sub
End Class
End Namespace
