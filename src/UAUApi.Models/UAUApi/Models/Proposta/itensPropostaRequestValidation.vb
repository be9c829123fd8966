' Validates one itensProposta with FluentValidation, pairing for price and for quantity a
' not-informed rule applied when the value is Nothing with a strictly positive rule applied
' otherwise, so each gets at most one message.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
Public Class itensPropostaRequestValidation
    Inherits FluentValidation.AbstractValidator(Of itensProposta)
    Sub New()
        ' These first two blocks report only absence; the range checks sit in their own blocks
        ' below.
        MyBase.When(Function(c) IsNothing(c.precoProduto), Sub()
                                                               RuleFor(Of Double)(Function(c) c.precoProduto).NotEmpty.WithMessage("O preço da unidade deve ser informado.")
                                                           End Sub)
        MyBase.When(Function(c) IsNothing(c.qtdeProduto), Sub()
                                                              RuleFor(Of Double)(Function(c) c.qtdeProduto).NotEmpty.WithMessage("O quantidade da unidade deve ser informada.")
                                                          End Sub)
        ' Both range rules read the value as a Double with a strict bound: a price of 0 fails, 0.5
        ' passes.
        MyBase.When(Function(c) Not IsNothing(c.precoProduto), Sub()
                                                               RuleFor(Of Double)(Function(c) c.precoProduto).GreaterThan(0).WithMessage("O preço da unidade deve ser numérico e maior que zero.")
                                                           End Sub)
        MyBase.When(Function(c) Not IsNothing(c.qtdeProduto), Sub()
                                                              ' For example, a quantity of 0 or -1 fails here,
                                                              ' while 0.25 passes.
                                                              RuleFor(Of Double)(Function(c) c.qtdeProduto).GreaterThan(0).WithMessage("A quantidade do produto numérico e maior que zero.")
                                                          End Sub)
    End Sub
End Class
End Namespace
