' Validates a request to look up sale histories, which can be filtered by a list of sale keys, by
' a date period, or by both. ConsultarHistoricosRequestValidation applies each rule through a When
' block, so which rules run depends on which filters are filled in. Each item in the Vendas list
' is passed to VendasRequestValidation, which checks the company and work codes. When no sale list
' is given, DataInicio becomes required, so a request with no filters fails.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class ConsultarHistoricosRequestValidation
        Inherits AbstractValidator(Of ConsultarHistoricosRequest)

        Sub New()


            ' Item rules run only when the list has at least one entry; an empty list is treated
            ' like a missing one and falls through to the period rule below.
            Me.When(Function(c) Not IsNothing(c.Vendas) AndAlso c.Vendas.Count > 0,
                Sub()
                    Me.RuleFor(Function(x) x.Vendas).SetCollectionValidator(New VendasRequestValidation)
                End Sub)

            Me.When(Function(c) Not IsNothing(c.DataInicio),
                Sub()
                    Me.RuleFor(Function(x) x.DataInicio).NotNull.WithMessage("A data final não pode ficar vazia.").NotEmpty.WithMessage("A data final não pode ficar vazia.")
                End Sub)

            Me.When(Function(c) Not IsNothing(c.DataFim),
                Sub()
                    Me.RuleFor(Function(x) x.DataFim).NotNull.WithMessage("A data início não pode ficar vazia.").NotEmpty.WithMessage("A data início não pode ficar vazia.")
                End Sub)

            ' Dates are compared only when both are present, so an open-ended period passes; a
            ' start of the 10th with an end of the 5th fails.
            Me.When(Function(c) Not IsNothing(c.DataInicio) AndAlso Not IsNothing(c.DataFim),
                Sub()
                    Me.RuleFor(Function(x) x.DataInicio).LessThanOrEqualTo(Function(y) y.DataFim).WithMessage("A data início não pode ser maior que a data fim.")
                End Sub)

            ' Without sale keys, only DataInicio is enforced, so a request carrying just DataFim
            ' still fails here.
            Me.When(Function(c) IsNothing(c.Vendas) OrElse c.Vendas.Count < 1,
                Sub()
                    Me.RuleFor(Function(x) x.DataInicio).NotNull.WithMessage("Para consultar o histórico da venda, um dos filtros devem ser informados. Selecione a lista de chave de vendas ou período da manutenção.").NotEmpty.WithMessage("Para consultar o histórico da venda, um dos filtros devem ser informados. Selecione a lista de chave de vendas ou período da manutenção.")
                End Sub)

        End Sub
    End Class

    Public Class VendasRequestValidation
        Inherits AbstractValidator(Of VendasComManutencao)

        Sub New()

            Me.RuleFor(Function(x) x.Empresa).NotNull.WithMessage("O código da empresa da venda não pode ficar vazio.").NotEmpty.WithMessage("O código da empresa da venda não pode ficar vazio.")

            ' Obra must be filled in and no longer than 5 characters; "12345" passes, "123456"
            ' fails.
            Me.RuleFor(Function(x) x.Obra).NotNull.WithMessage("O código da obra não pode estar vazio.").NotEmpty.WithMessage("O código da obra não pode estar em branco.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

        End Sub
    End Class
End Namespace
