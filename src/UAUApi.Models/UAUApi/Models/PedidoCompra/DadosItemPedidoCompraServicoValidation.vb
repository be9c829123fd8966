' Validates one service line of a purchase order by registering FluentValidation rules in the
' constructor, each wrapped in a When condition that is evaluated per object at validation time.
' The first group makes fields mandatory, and the numbered origin of the service decides which
' budget or planning fields must also be present. The second group bounds string lengths, the
' start date and numeric ranges. All rules run independently, so one item can return several
' messages at once.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
Public Class DadosItemPedidoCompraServicoValidation
    Inherits AbstractValidator(Of DadosItemPedidoCompraServico)
    Sub New()


        '******** OBRIGATÓRIO INFORMAR ********

        [When](Function(c) IsNothing(c.codigoServico), Sub()
                                                         ' The When guard and NotEmpty together fail exactly
                                                         ' when the field is Nothing, which turns each rule
                                                         ' in this group into a "must be informed" check;
                                                         ' values that are present are left to the format
                                                         ' rules further down.
                                                         RuleFor(Function(c) c.codigoServico).NotEmpty().WithMessage("O código do serviço deve ser informado.")
                                                     End Sub)
        [When](Function(c) IsNothing(c.CAP), Sub()
                                               RuleFor(Function(c) c.CAP).NotEmpty().WithMessage("O CAP deve ser informado.")
                                           End Sub)

        [When](Function(c) IsNothing(c.unidade), Sub()
                                                   RuleFor(Function(c) c.unidade).NotEmpty().WithMessage("A unidade deve ser informada.")
                                               End Sub)

        [When](Function(c) IsNothing(c.dataInicio), Sub()
                                                      RuleFor(Function(c) c.dataInicio).NotEmpty().WithMessage("A data de início deve ser informada.")
                                                  End Sub)

        [When](Function(c) IsNothing(c.quantidade), Sub()
                                                      RuleFor(Function(c) c.quantidade).NotEmpty().WithMessage("A quantidade deve ser informada.")
                                                  End Sub)

        [When](Function(c) IsNothing(c.origemServico), Sub()
                                                         RuleFor(Function(c) c.origemServico).NotEmpty().WithMessage("A origem do serviço deve ser informada.")
                                                     End Sub)
        ' Applies only to planning-origin items that carry a month; IsDate decides validity, and
        ' the message is attached to the item as a whole because the rule targets the object, not
        ' the property.
        [When](Function(c) Not IsNothing(c.mesPl) And c.origemServico = 2, Sub()
                                                                             RuleFor(Function(c) c).Must(Function(x) IsDate(x.mesPl)).WithMessage("Informe um mês Pl válido.")
                                                                         End Sub)

        [When](Function(c) Not IsNothing(c.mesPl) And c.origemServico = 2, Sub()
                                                                             ' Caps the planning month at 7 characters, which
                                                                             ' fits a two-digit month, a slash and a four-digit
                                                                             ' year; any longer text fails even if IsDate accepts
                                                                             ' it.
                                                                             RuleFor(Function(c) c.mesPl).MaximumLength(7).WithMessage("O mês Pl da SI deve ser informado no formato ''Mês/Ano''.")
                                                                         End Sub)

        [When](Function(c) Not IsNothing(c.origemServico), Sub()
                                                             ' Accepts only the three listed origins, so a value
                                                             ' such as 3 or -1 fails here. The origin-specific
                                                             ' rules below then add their own requirements.
                                                             RuleFor(Function(c) c).Must(Function(x) x.origemServico = 0 Or x.origemServico = 1 Or x.origemServico = 2).WithMessage("A origem do serviço só poderá ser (0 - Composições gerais, 1 - Planilha orçamentária ou 2 - Planejamento da obra).")
                                                         End Sub)

        [When](Function(c) c.origemServico = 1, Sub()
                                                  ' For budget-sheet origin, both the budget number
                                                  ' and the sheet item are needed: numOrcamento 0 with
                                                  ' any item fails, and numOrcamento 5 with an empty
                                                  ' item also fails.
                                                  RuleFor(Function(c) c).Must(Function(x) x.numOrcamento > 0 And Not String.IsNullOrEmpty(x.itemOrcamento)).WithMessage("Deve ser informado o código do orçamento e o item da planilha quando a origem do serviço for (1 - Planilha orçamentária)")
                                              End Sub)

        [When](Function(c) c.origemServico = 2, Sub()
                                                  ' For planning origin, all four planning fields are
                                                  ' checked in one Must, so a single message covers
                                                  ' whichever of product, contract, item or month is
                                                  ' missing.
                                                  RuleFor(Function(c) c).Must(Function(x) x.produtoPl > 0 And x.contratoPl > 0 And Not String.IsNullOrEmpty(x.itemPl) And Not String.IsNullOrEmpty(x.mesPl)).WithMessage("Deve ser informado o (produto, contrato, item e mês de planejamento) quando a origem do serviço for (2 - Planejamento da obra)")
                                              End Sub)

        '******** NUMÉRICOS ********

        [When](Function(c) Not IsNothing(c.codigoServico), Sub()
                                                             ' Length limits apply only when the value is
                                                             ' present, so a missing code gets just the mandatory
                                                             ' message above; an 11-character code fails.
                                                             RuleFor(Function(c) c.codigoServico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                                                         End Sub)

        [When](Function(c) Not IsNothing(c.CAP), Sub()
                                                   RuleFor(Function(c) c.CAP).MaximumLength(30).WithMessage("O código do CAP deve ter no máximo 30 caracteres.")
                                               End Sub)
        [When](Function(c) Not IsNothing(c.CategoriaMovimentacaoFinanceira), Sub()
                                                                               ' The financial category is never required; only its
                                                                               ' length is checked when it is given.
                                                                               RuleFor(Function(c) c.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("A categoria de movimentação financeira deve ter no máximo 5 caracteres.")
                                                                           End Sub)
        [When](Function(c) Not IsNothing(c.unidade), Sub()
                                                       RuleFor(Function(c) c.unidade).MaximumLength(5).WithMessage("A unidade deve ter no máximo 5 caracteres.")
                                                   End Sub)
        [When](Function(c) Not IsNothing(c.dataInicio), Sub()
                                                          ' Combines validity and range in one check: a start
                                                          ' date of yesterday fails, while today or a later
                                                          ' day passes.
                                                          RuleFor(Function(c) c).Must(Function(x) IsDate(x.dataInicio) And x.dataInicio >= Date.Today).WithMessage("A data da início não poderá ser menor que a data atual e deve ser uma data válida.")
                                                      End Sub)

        [When](Function(c) Not IsNothing(c.quantidade), Sub()
                                                          ' Strictly positive: a quantity of 0 fails and 0.5
                                                          ' passes.
                                                          RuleFor(Function(c) c.quantidade).GreaterThan(0.0).WithMessage("A quantidade deve ser numérica e maior que zero.")
                                                      End Sub)

        [When](Function(c) Not IsNothing(c.precoOrcado), Sub()
                                                           ' Zero is allowed for the budgeted price, so 0
                                                           ' passes and -1 fails.
                                                           RuleFor(Function(c) c.precoOrcado).GreaterThanOrEqualTo(0.0).WithMessage("O preço deve ser numérico e não pode ser negativo.")
                                                       End Sub)


    End Sub

End Class
End Namespace
