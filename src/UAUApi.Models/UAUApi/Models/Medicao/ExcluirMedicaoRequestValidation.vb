' Defines the checks on an ExcluirMedicaoRequest: Empresa, Contrato and NumeroMedicao must each be
' informed, and each reports its own message when it is not.
Imports FluentValidation

Namespace UAUApi.Models.Medicao

    Public Class ExcluirMedicaoRequestValidation : Inherits AbstractValidator(Of ExcluirMedicaoRequest)

        Public Sub New()

            ' The rule runs only when the value is Nothing or zero, and NotEmpty then fails on it.
            ' A value such as Empresa = 5 skips the check entirely.
            Me.When(Function(c) (c.Empresa = Nothing Or c.Empresa = 0), Sub()
                                                                            RuleFor(Function(c) c.Empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")
                                                                        End Sub)

            Me.When(Function(c) (c.Contrato = Nothing Or c.Contrato = 0), Sub()
                                                                              RuleFor(Function(c) c.Contrato).NotEmpty().WithMessage("O código do contrato deve ser informado.")
                                                                          End Sub)

            Me.When(Function(c) (c.NumeroMedicao = Nothing Or c.NumeroMedicao = 0), Sub()
                                                                            RuleFor(Function(c) c.NumeroMedicao).NotEmpty().WithMessage("O código da medição deve ser informado.")
                                                                        End Sub)

        End Sub

    End Class

End Namespace
