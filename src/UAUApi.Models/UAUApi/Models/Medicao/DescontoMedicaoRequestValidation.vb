' Validates a discount request for a measurement with FluentValidation, adding each rule only
' under a When guard that already describes the failing case. A zero Valor, a Tipo outside 0 and
' 1, and an Observacao over 500 characters each produce one Portuguese error message.
Imports FluentValidation
Namespace UAUApi.Models.Medicao
    Public Class DescontoMedicaoRequestValidation
        Inherits AbstractValidator(Of DescontoMedicaoRequest)

        Public Sub New()
            ' NotEmpty fails on a numeric default, so a rule attached only when Valor is 0 always
            ' fails and reports that the value is missing. Negative or positive values pass.
            [When](Function(c) c.Valor = 0, Sub()
                                              RuleFor(Function(c) c.Valor).NotEmpty().
                                          WithMessage("O valor do desconto deve ser informado.")
                                          End Sub)


            ' The guard and InclusiveBetween describe the same range, so the rule exists only for
            ' values that already fail it. A Tipo of 2 gives the message; 0 or 1 give none.
            [When](Function(c) Not {0, 1}.Contains(c.Tipo), Sub()
                                                              RuleFor(Function(c) c.Tipo).InclusiveBetween(0, 1).
                                                          WithMessage("O tipo do desconto deve ser informado. Onde: 0 - Calc. Desc.; 1 - Não Calc. Desc.")
                                                          End Sub)

            [When](Function(c) Not String.IsNullOrEmpty(c.Observacao), Sub()
                                                                         RuleFor(Function(c) c.Observacao).MaximumLength(500).
                                                                     WithMessage("A observação para o desconto medição deve ter no máximo 500 caracteres.")
                                                                     End Sub)
        End Sub
    End Class
End Namespace
