' Validates the two query requests for measurement items (medição) before they are used, with
' FluentValidation rules built once in each constructor. Each identifier gets a pair of mutually
' exclusive When blocks keyed on whether the value is Nothing. So each field reports only one
' message per check: "deve ser informado" when it is missing, or "maior que zero" when it is
' present but not positive. The request types are read here only through their properties.
Imports FluentValidation

Namespace UAUApi.Models.Medicao

''' <summary>
''' Checks that empresa, contrato and medicao are each present and positive.
''' </summary>
Public Class ConsultarItensMedicaoPorMedicaoRequestValidation
    Inherits AbstractValidator(Of ConsultarItensMedicaoPorMedicaoRequest)
    Public Sub New()


        ' A missing value trips NotEmpty, which fails on Nothing. The opposite condition in the
        ' next block keeps GreaterThan from also reporting on the same null. For example, empresa
        ' = Nothing gives only "deve ser informado", while empresa = 0 skips this block and fails
        ' GreaterThan with the "maior que zero" message.
        [When](Function(c) IsNothing(c.empresa), Sub()
                                                   RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")

                                               End Sub)

        [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                       ' 0S is a Short literal, so the bound matches
                                                       ' empresa's Short-based type. contrato and medicao
                                                       ' compare against an Integer 0 instead.
                                                       RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                   End Sub)

        [When](Function(c) IsNothing(c.contrato), Sub()
                                                    RuleFor(Function(c) c.contrato).NotEmpty().WithMessage("O código do contrato deve ser informado.")
                                                End Sub)

        [When](Function(c) Not IsNothing(c.contrato), Sub()
                                                        ' Negative and zero contract codes both fail here.
                                                        ' Any value of 1 or more passes.
                                                        RuleFor(Function(c) c.contrato).GreaterThan(0).WithMessage("O código do contrato deve ser numérico e maior que zero.")
                                                    End Sub)


        [When](Function(c) IsNothing(c.medicao), Sub()
                                                   RuleFor(Function(c) c.medicao).NotEmpty().WithMessage("O código da medição deve ser informado.")
                                               End Sub)

        [When](Function(c) Not IsNothing(c.medicao), Sub()
                                                       RuleFor(Function(c) c.medicao).GreaterThan(0).WithMessage("O código da medição deve ser numérico e maior que zero.")
                                                   End Sub)
    End Sub
End Class

''' <summary>
''' Applies the same three checks as the validator above, plus the same present-and-positive pair
''' for itemContrato.
''' </summary>
Public Class ConsultarItensMedicaoPorItemContratoRequestValidation
    Inherits AbstractValidator(Of ConsultarItensMedicaoPorItemContratoRequest)
    Public Sub New()


        [When](Function(c) IsNothing(c.empresa), Sub()
                                                   RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")

                                               End Sub)

        [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                       ' Keep these messages identical to the other
                                                       ' validator's, since both requests report the same
                                                       ' field errors.
                                                       RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                   End Sub)

        [When](Function(c) IsNothing(c.contrato), Sub()
                                                    RuleFor(Function(c) c.contrato).NotEmpty().WithMessage("O código do contrato deve ser informado.")
                                                End Sub)

        [When](Function(c) Not IsNothing(c.contrato), Sub()
                                                        RuleFor(Function(c) c.contrato).GreaterThan(0).WithMessage("O código do contrato deve ser numérico e maior que zero.")
                                                    End Sub)


        [When](Function(c) IsNothing(c.medicao), Sub()
                                                   RuleFor(Function(c) c.medicao).NotEmpty().WithMessage("O código da medição deve ser informado.")
                                               End Sub)

        [When](Function(c) Not IsNothing(c.medicao), Sub()
                                                       RuleFor(Function(c) c.medicao).GreaterThan(0).WithMessage("O código da medição deve ser numérico e maior que zero.")
                                                   End Sub)

        ' itemContrato follows the null/positive split used for the other fields. For example,
        ' itemContrato = -3 yields only "deve ser numérico e maior que zero".
        [When](Function(c) IsNothing(c.itemContrato), Sub()
                                                        RuleFor(Function(c) c.itemContrato).NotEmpty().WithMessage("O código do item de contrato deve ser informado.")

                                                    End Sub)

        [When](Function(c) Not IsNothing(c.itemContrato), Sub()
                                                            RuleFor(Function(c) c.itemContrato).GreaterThan(0).WithMessage("O código do item de contrato deve ser numérico e maior que zero.")
                                                        End Sub)
    End Sub
End Class

End Namespace
