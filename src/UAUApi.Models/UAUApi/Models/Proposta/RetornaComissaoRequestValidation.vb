' Validates a commission request using pairs of conditional rules per field. A When guard on
' Nothing applies NotEmpty, which makes the field required, and a When guard on not Nothing
' applies a range or length check only to supplied values. Empresa, obra and vendedor are
' therefore required, while hierarquia and comissão are optional but must be positive when given.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
    Public Class RetornaComissaoRequestValidation
        Inherits AbstractValidator(Of RetornaComissaoRequest)

        Public Sub New()

            ' O service está validando apenas os dados da proposta. A nossa validação não está contemplando isso
            [When](Function(c) IsNothing(c.codigoEmpresa),
                 Sub() RuleFor(Function(c) c.codigoEmpresa).
                           NotEmpty().
                           WithMessage("O codigo da empresa deve ser informado."))

            ' The guard fires only on Nothing, so NotEmpty here acts as a presence check. An empty
            ' string is not Nothing, so it skips this rule and also passes the 5-character limit
            ' below.
            [When](Function(c) IsNothing(c.codigoObra),
                 Sub() RuleFor(Function(c) c.codigoObra).
                           NotEmpty().
                           WithMessage("O código da obra deve ser informado."))

            [When](Function(c) IsNothing(c.codigoVendedor),
                 Sub() RuleFor(Function(c) c.codigoVendedor).
                           NotEmpty().
                           WithMessage("O número da venda deve ser informado."))

            ' This field is optional: no rule runs when codigoHierarquia is Nothing, and a
            ' supplied 0 fails with this message.
            [When](Function(c) Not IsNothing(c.codigoHierarquia),
                 Sub() RuleFor(Function(c) c.codigoHierarquia).
                           GreaterThan(0).
                           WithMessage("O código da hierarquia deve ser numérico e maior que zero."))

            [When](Function(c) Not IsNothing(c.codigoComissao),
                 Sub() RuleFor(Function(c) c.codigoComissao).
                           GreaterThan(0).
                           WithMessage("O código do modelo de comissão deve ser numérico e maior que zero."))

            ' This pairs with the presence check above, so a supplied codigoEmpresa of 0 or less
            ' fails here.
            [When](Function(c) Not IsNothing(c.codigoEmpresa),
                 Sub() RuleFor(Function(c) c.codigoEmpresa).
                           GreaterThan(0).
                           WithMessage("O código da empresa deve ser numérico e maior que zero."))

            ' Length is counted in characters, so "12345" passes and "123456" fails.
            [When](Function(c) Not IsNothing(c.codigoObra),
                 Sub() RuleFor(Function(c) c.codigoObra).
                           MaximumLength(5).
                           WithMessage("O código da obra deve possuir no máximo 5 caracteres."))


            ' This follows the same pattern as codigoEmpresa: presence is enforced by the earlier
            ' rule and the sign is enforced here.
            [When](Function(c) Not IsNothing(c.codigoVendedor),
                 Sub() RuleFor(Function(c) c.codigoVendedor).
                           GreaterThan(0).
                           WithMessage("O código do vendedor deve ser numérico e maior que zero."))

        End Sub
    End Class
End Namespace
