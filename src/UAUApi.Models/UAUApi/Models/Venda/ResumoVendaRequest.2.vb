' Defines a request with nine properties and a FluentValidation validator for it. The validator's
' constructor registers every rule, so a new instance is ready to validate requests. Each rule
' sits in a When block: presence checks run when a field is null, empty or MinValue, and range or
' length checks run when it is present. Two checks at the end look at the whole object and limit
' how the three boolean flags can be combined. Each rule that fails adds its Portuguese message to
' the validation result.
Imports FluentValidation

Namespace UAUApi.Models.Venda

    Public Class ResumoVendaRequestValidation
        Inherits AbstractValidator(Of ResumoVendaRequest)

        Public Sub New()

            [When](Function(c) IsNothing(c.codigoEmpresa),
            Sub()
                RuleFor(Function(c) c.codigoEmpresa).NotEmpty().WithMessage("O codigo da empresa deve ser informado.")
            End Sub)

            ' An empty or null codigoObra fails NotEmpty here, which gives the "must be informed"
            ' message.
            [When](Function(c) String.IsNullOrEmpty(c.codigoObra),
            Sub()
                RuleFor(Function(c) c.codigoObra).NotEmpty().WithMessage("O codigo da obra deve ser informado.")
            End Sub)

            [When](Function(c) IsNothing(c.numeroVenda),
            Sub()
                RuleFor(Function(c) c.numeroVenda).NotEmpty().WithMessage("O numero da venda deve ser informado.")
            End Sub)

            ' An unset DateTime holds MinValue, which is its default, so NotEmpty fails for it and
            ' the date counts as missing.
            [When](Function(c) c.dataCalculo = System.DateTime.MinValue,
            Sub()
                RuleFor(Function(c) c.dataCalculo).NotEmpty().WithMessage("A data de calculo deve ser informada.")
            End Sub)

            [When](Function(c) c.dataCorrecao = System.DateTime.MinValue,
            Sub()
                RuleFor(Function(c) c.dataCorrecao).NotEmpty().WithMessage("A data de correção deve ser informada.")
            End Sub)

            [When](Function(c) IsNothing(c.antecipar),
            Sub()
                RuleFor(Function(c) c.antecipar).NotEmpty().WithMessage("Deve ser informado se irá ou não antecipar as parcelas.")
            End Sub)

            [When](Function(c) IsNothing(c.aplicarDescontoGeral),
            Sub()
                RuleFor(Function(c) c.aplicarDescontoGeral).NotEmpty().WithMessage("Deve ser informado se irá aplicar o desconto geral.")
            End Sub)

            [When](Function(c) IsNothing(c.percentualDescontoGeral),
            Sub()
                RuleFor(Function(c) c.percentualDescontoGeral).NotEmpty().WithMessage("Deve ser informado o percentual do desconto geral.")
            End Sub)

            [When](Function(c) IsNothing(c.aplicarDescontoAntecipacao),
            Sub()
                RuleFor(Function(c) c.aplicarDescontoAntecipacao).NotEmpty().WithMessage("Deve ser informado se irá aplicar desconto de antecipação.")
            End Sub)

            [When](Function(c) Not IsNothing(c.codigoEmpresa),
            Sub()
                RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0).WithMessage("O codigo da empresa deve ser numerico e maior que zero.")
            End Sub)

            ' The length rule runs only for a non-null string, so a null codigoObra is reported
            ' only by the presence check above. For example, "ABCDE" passes and "ABCDEF" fails.
            [When](Function(c) Not IsNothing(c.codigoObra),
            Sub()
                RuleFor(Function(c) c.codigoObra).MaximumLength(5).WithMessage("O codigo da obra deve possuir no máximo 5 caracteres.")
            End Sub)

            [When](Function(c) Not IsNothing(c.numeroVenda),
            Sub()
                RuleFor(Function(c) c.numeroVenda).GreaterThan(0).WithMessage("O numero da venda deve ser numerico e maior que zero.")
            End Sub)

            ' Zero passes and any negative value, such as -0.5, fails.
            [When](Function(c) Not IsNothing(c.percentualDescontoGeral),
            Sub()
                RuleFor(Function(c) c.percentualDescontoGeral).GreaterThanOrEqualTo(0).WithMessage("O percentual de desconto geral não pode ser negativo.")
            End Sub)

            ' The rule targets the whole request because it compares two properties. It fails only
            ' when aplicarDescontoAntecipacao is True and antecipar is False: all three
            ' alternatives are then False. Any case with antecipar True passes, and so does the
            ' case where both flags are False.
            [When](Function(c) Not IsNothing(c.aplicarDescontoAntecipacao),
            Sub()
                RuleFor(Function(c) c).Must(Function(x) (x.aplicarDescontoAntecipacao = True And x.antecipar = True) Or (x.antecipar = True) Or (x.aplicarDescontoAntecipacao = False And x.antecipar = False)).WithMessage("Não será possível marcar o desconto de antecipação se não estiver marcado para antecipar.")
            End Sub)

            ' The three alternatives cover every pairing except both flags True, so only
            ' aplicarDescontoAntecipacao = True with aplicarDescontoGeral = True fails.
            [When](Function(c) Not IsNothing(c.aplicarDescontoAntecipacao),
            Sub()
                RuleFor(Function(c) c).Must(Function(x) (x.aplicarDescontoAntecipacao = False And x.aplicarDescontoGeral = False) Or (x.aplicarDescontoAntecipacao = False And x.aplicarDescontoGeral = True) Or (x.aplicarDescontoAntecipacao = True And x.aplicarDescontoGeral = False)).WithMessage("Não será possível marcar o desconto de antecipação e o desconto geral.")
            End Sub)

        End Sub

    End Class

    Partial Public Class ResumoVendaRequest

        Public Property codigoEmpresa As Integer
        Public Property codigoObra As String
        Public Property numeroVenda As Integer
        ''' <summary>
        ''' If the caller never sets this date, it stays at MinValue and the rule above reports it
        ''' as missing. The same holds for dataCorrecao.
        ''' </summary>
        Public Property dataCalculo As System.DateTime
        Public Property dataCorrecao As System.DateTime
        ''' <summary>
        ''' The whole-object rules check antecipar, aplicarDescontoGeral and
        ''' aplicarDescontoAntecipacao together, so they must be set as a consistent set.
        ''' </summary>
        Public Property antecipar As Boolean
        Public Property aplicarDescontoGeral As Boolean
        Public Property percentualDescontoGeral As Decimal
        Public Property aplicarDescontoAntecipacao As Boolean

    End Class

End Namespace
