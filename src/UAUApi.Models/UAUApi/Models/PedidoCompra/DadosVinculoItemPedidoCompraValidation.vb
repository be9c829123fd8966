' Validates the planning-link data of a purchase-order item with FluentValidation rules that the
' constructor registers once. Each field has two mutually exclusive rule blocks. When the field is
' Nothing, a NotEmpty rule applies; it then always fails, so the field is in effect required. When
' the field has a value, a range, length or date check applies.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
Public Class DadosVinculoItemPedidoCompraValidation
    Inherits AbstractValidator(Of DadosVinculoItemPedidoCompra)

    Sub New()
        ' Inside this branch the value is Nothing, so NotEmpty reports the required-field message
        ' on every run.
        [When](Function(c) IsNothing(c.produtoPl),
            Sub() RuleFor(Function(c) c.produtoPl).NotEmpty.WithMessage("O código produto da SI do planejamento deve ser informado."))

        [When](Function(c) IsNothing(c.contratoPl),
                     Sub() RuleFor(Function(c) c.contratoPl).NotEmpty.WithMessage("O código do contrato da SI do planejamento deve ser informado."))

        [When](Function(c) IsNothing(c.itemPl),
                     Sub() RuleFor(Function(c) c.itemPl).NotEmpty.WithMessage("O Item da SI do planejamento deve ser informado."))

        [When](Function(c) IsNothing(c.servicoPl),
                     Sub() RuleFor(Function(c) c.servicoPl).NotEmpty.WithMessage("O serviço da SI do planejamento deve ser informado."))

        [When](Function(c) IsNothing(c.mesPl),
                     Sub() RuleFor(Function(c) c.mesPl).NotEmpty.WithMessage("O mês da SI do planejamento deve ser informado."))

        [When](Function(c) IsNothing(c.codigoInsumoPl),
                     Sub() RuleFor(Function(c) c.codigoInsumoPl).NotEmpty.WithMessage("O código da Si do planejamento deve ser informado."))

        [When](Function(c) IsNothing(c.quantidadeVinculo),
                     Sub() RuleFor(Function(c) c.quantidadeVinculo).NotEmpty.WithMessage("A quantidade da Si do planejamento deve ser informada."))

        ' Zero and negatives are rejected except -3. For example, 5 passes, 0 fails, and -3 passes
        ' because Unless skips the GreaterThan check.
        [When](Function(c) Not IsNothing(c.produtoPl),
            Sub() RuleFor(Function(c) c.produtoPl).GreaterThan(0).Unless(Function(c) c.produtoPl = -3).WithMessage("O código do produto deve ser numérico e maior que zero (ou -3 no caso de produto indireto)."))

        [When](Function(c) Not IsNothing(c.contratoPl),
            Sub() RuleFor(Function(c) c.contratoPl).GreaterThan(0).Unless(Function(c) c.contratoPl = -3).WithMessage("O código do contrato deve ser numérico e maior que zero (ou -3 no caso de contrato indireto)."))

        ' Only length is checked here, so an empty string passes: it is not Nothing, and the
        ' required rule above never runs for it.
        [When](Function(c) Not IsNothing(c.itemPl),
                     Sub() RuleFor(Function(c) c.itemPl).MaximumLength(50).WithMessage("O item da SI deve ter no máximo 50 caracteres."))

        [When](Function(c) Not IsNothing(c.servicoPl),
                     Sub() RuleFor(Function(c) c.servicoPl).MaximumLength(10).WithMessage("O serviço da SI deve ter no máximo 10 caracteres."))

        ' The rule targets the whole object, so a failure is reported against it rather than
        ' against mesPl. IsDate accepts only text that Visual Basic can parse as a date.
        [When](Function(c) Not IsNothing(c.mesPl),
                     Sub() RuleFor(Function(c) c).Must(Function(x) IsDate(x.mesPl)).WithMessage("O mês Pl da SI não é uma data válida."))

        ' Seven characters fit a two-digit month, a slash and a four-digit year.
        [When](Function(c) Not IsNothing(c.mesPl),
                     Sub() RuleFor(Function(c) c.mesPl).MaximumLength(7).WithMessage("O mês Pl da SI deve ser informado no formato ''Mês/Ano''."))

        [When](Function(c) Not IsNothing(c.codigoInsumoPl),
                     Sub() RuleFor(Function(c) c.codigoInsumoPl).MaximumLength(10).WithMessage("O código da Si deve ter no máximo 10 caracteres."))

        ' Any positive amount passes, while zero or a negative amount fails.
        [When](Function(c) Not IsNothing(c.quantidadeVinculo),
                     Sub() RuleFor(Function(c) c.quantidadeVinculo).GreaterThan(0).WithMessage("A quantidade da Si do planejamento deve ser numérica e maior que zero."))
    End Sub
    
End Class
End Namespace
