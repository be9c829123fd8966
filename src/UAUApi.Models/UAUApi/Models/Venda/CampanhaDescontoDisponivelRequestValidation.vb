' Checks a request for available discount campaigns on a sale: company code, site code and sale
' number must be present and within range, and both dates must be set. FluentValidation
' re-evaluates each When condition for every request it validates.
Imports FluentValidation
Namespace UAUApi.Models.Venda
    Public Class CampanhaDescontoDisponivelRequestValidation
        Inherits AbstractValidator(Of CampanhaDescontoDisponivelRequest)

        ''' <summary>
        ''' Each field's rules are split by When on IsNothing (or empty, for the site code), so a
        ''' missing value reports only its "must be informed" message and a present value only its range
        ''' or length check, never both.
        ''' </summary>
        Public Sub New()

            [When](Function(c) IsNothing(c.codigoEmpresa),
            Sub()
                RuleFor(Function(c) c.codigoEmpresa).NotEmpty().WithMessage("As informações da empresa devem ser informadas.")

            End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.codigoObra),
            Sub()
                RuleFor(Function(c) c.codigoObra).NotEmpty().WithMessage("As informações da obra devem ser informadas.")

            End Sub)

            [When](Function(c) IsNothing(c.numeroVenda),
            Sub()
                RuleFor(Function(c) c.numeroVenda).NotEmpty().WithMessage("As informações da venda devem ser informadas.")

            End Sub)

            ' A date equal to Date.MinValue counts as missing, just like Nothing, so an unset
            ' default Date fails NotEmpty; dates get no later range check.
            [When](Function(c) IsNothing(c.dataCalculo) OrElse c.dataCalculo.Equals(Date.MinValue),
            Sub()
                RuleFor(Function(c) c.dataCalculo).NotEmpty().WithMessage("As informações da data de calculo devem ser informadas.")

            End Sub)

            [When](Function(c) IsNothing(c.dataCorrecao) OrElse c.dataCorrecao.Equals(Date.MinValue),
            Sub()
                RuleFor(Function(c) c.dataCorrecao).NotEmpty().WithMessage("As informações da data de correção devem ser informadas.")

            End Sub)

            [When](Function(c) Not IsNothing(c.codigoEmpresa),
            Sub()
                ' The bound is the Short literal 0S: a company code of 0 or -2 fails, 1 passes.
                RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0S).WithMessage("O codigo da empresa deve ser numerico e maior que zero.")

            End Sub)

            [When](Function(c) Not IsNothing(c.codigoObra),
            Sub()
                ' "ABCDE" passes and "ABCDEF" fails; an empty string passes here but is already
                ' rejected by the NotEmpty rule above.
                RuleFor(Function(c) c.codigoObra).MaximumLength(5).WithMessage("O codigo da obra deve possuir no máximo 5 caracteres.")

            End Sub)

            [When](Function(c) Not IsNothing(c.numeroVenda),
            Sub()
                ' A sale number of 0 is rejected, while 1 passes.
                RuleFor(Function(c) c.numeroVenda).GreaterThan(0).WithMessage("O numero da venda deve ser numerico e maior que zero.")

            End Sub)

        End Sub

    End Class
End Namespace
