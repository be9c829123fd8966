' Validates a ConsultarItemPlanejamento request with FluentValidation: the constructor registers
' every rule once, and each later Validate call checks the company and the four code fields and
' collects every failing message. The company is optional but must be positive when given, while
' Obra, Produto, Contrato and Item are required and length-capped.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
    Public Class ConsultarItemPlanejamentoValidation
        Inherits AbstractValidator(Of ConsultarItemPlanejamento)

        ''' <summary>
        ''' The When predicates run against each validated instance at validation time, not at
        ''' construction, so one validator instance can check many requests.
        ''' </summary>
        Public Sub New()

            ' A Nothing Empresa skips this check entirely, so a request without a company passes;
            ' 0 or -3 fails GreaterThan(0), and 1 passes.
            [When](Function(c) Not IsNothing(c.Empresa), Sub()
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")
                                                       End Sub)

            ' Each code field is split on null or empty. A null or empty value gets the "must be given"
            ' message, and a non-null value gets the length check.
            [When](Function(c) String.IsNullOrEmpty(c.Obra), Sub()
                                                    ' An empty string meets both conditions: NotEmpty
                                                    ' fails, while MaximumLength passes with length 0,
                                                    ' so "" reports only the required message.
                                                    RuleFor(Function(c) c.Obra).NotEmpty().WithMessage("O codigo da obra deve ser informado.")
                                                End Sub)
            [When](Function(c) Not IsNothing(c.Obra), Sub()
                                                        ' "ABCDE" (5 characters) passes and "ABCDEF" (6)
                                                        ' fails; Nothing skips this rule, so a missing code
                                                        ' reports only the required message.
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Produto), Sub()
                                                       RuleFor(Function(c) c.Produto).NotEmpty().WithMessage("O código do produto deve ser informado.")
                                                   End Sub)
            [When](Function(c) Not IsNothing(c.Produto), Sub()
                                                           ' Produto and Contrato share a 10-character cap, so
                                                           ' an 11-character code fails.
                                                           RuleFor(Function(c) c.Produto).MaximumLength(10).WithMessage("O código do produto deve ter no máximo 10 caracteres.")
                                                       End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Contrato), Sub()
                                                        RuleFor(Function(c) c.Contrato).NotEmpty().WithMessage("O código do contrato deve ser informado.")
                                                    End Sub)
            [When](Function(c) Not IsNothing(c.Contrato), Sub()
                                                            RuleFor(Function(c) c.Contrato).MaximumLength(10).WithMessage("O código do contrato deve ter no máximo 10 caracteres.")
                                                        End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Item), Sub()
                                                    RuleFor(Function(c) c.Item).NotEmpty().WithMessage("O código do item deve ser informado.")
                                                End Sub)
            [When](Function(c) Not IsNothing(c.Item), Sub()
                                                        ' Item allows up to 50 characters, the widest cap of
                                                        ' the four codes.
                                                        RuleFor(Function(c) c.Item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")
                                                    End Sub)


        End Sub
    End Class
End Namespace
