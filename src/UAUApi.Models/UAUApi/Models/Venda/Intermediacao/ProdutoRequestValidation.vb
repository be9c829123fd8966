' Declares FluentValidation rules for one product item of a sale. Each property's chain uses
' StopOnFirstFailure, so only the first failing check's message is reported for that property.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
  Public Class ProdutoRequestValidation
    Inherits AbstractValidator(Of ProdutoRequest)

    Sub New()

      ' A null code stops at the NotNull message, while a code of 0 passes NotNull and then fails
      ' GreaterThan.
      RuleFor(Function(p) p.Codigo).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do produto não pode ser nulo.").GreaterThan(0).WithMessage("O código do produto deve ser maior que zero.")
      ' Only nullness is checked, so any personalization code, including 0, passes.
      RuleFor(Function(p) p.Personalizacao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da personalização não pode ser nulo.")
      RuleFor(Function(p) p.Quantidade).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A quantidade não pode ser nula.").GreaterThan(0D).WithMessage("A quantidade deve ser maior que zero.")
      ' Accepts -1, or values from 0 up to, but not including, 100; -1 means take the percentage from
      ' the product. For example, 99.99 passes and 100 fails.
      RuleFor(Function(p) p.PercentualComissao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O percentual de comissão não pode ser nulo. Deve ser -1 para buscar do produto, 0 ou maior.").Must(Function(p) p = -1D OrElse p >= 0D).WithMessage("O percentual de comissão deve ser -1 para buscar do produto, 0 ou maior.").Must(Function(p) Convert.ToDouble(p) < 100).WithMessage("O percentual de comissão deve ser menor que 100%.")

    End Sub

  End Class

End Namespace
