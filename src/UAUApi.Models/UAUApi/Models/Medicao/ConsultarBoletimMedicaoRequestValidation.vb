' Defines the checks on a ConsultarBoletimMedicaoRequest, built once in the constructor. Each
' field's rules sit inside When conditions, so a missing value produces only the "must be
' informed" message. A present empresa or contrato is instead required to be greater than zero.
Imports FluentValidation

Namespace UAUApi.Models.Medicao

    Public Class ConsultarBoletimMedicaoRequestValidation : Inherits AbstractValidator(Of ConsultarBoletimMedicaoRequest)

        Public Sub New()

            ' The null and non-null conditions for empresa are complementary, so only one of the
            ' two rules applies to a request. A present value of 0 skips NotEmpty and fails
            ' GreaterThan with the "numeric and greater than zero" message.
            Me.When(Function(c) IsNothing(c.empresa), Sub()
                                                          RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")
                                                      End Sub)

            Me.When(Function(c) Not IsNothing(c.empresa), Sub()
                                                              RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                          End Sub)


            Me.When(Function(c) IsNothing(c.contrato), Sub()
                                                           RuleFor(Function(c) c.contrato).NotEmpty().WithMessage("O código do contrato deve ser informado.")
                                                      End Sub)

            Me.When(Function(c) Not IsNothing(c.contrato), Sub()
                                                               RuleFor(Function(c) c.contrato).GreaterThan(0).WithMessage("O código do contrato deve ser numérico e maior que zero.")
                                                           End Sub)

            ' avancoFisico and medicao have only the rule gated on Nothing, so any value that is
            ' present passes these checks.
            Me.When(Function(c) IsNothing(c.avancoFisico), Sub()
                                                               RuleFor(Function(c) c.avancoFisico).NotEmpty().WithMessage("O avanço fisico deve ser informado.")
                                                           End Sub)

            Me.When(Function(c) IsNothing(c.medicao), Sub()
                                                          RuleFor(Function(c) c.medicao).NotEmpty().WithMessage("O código da medição deve ser informado.")
                                                      End Sub)


        End Sub

    End Class

End Namespace
