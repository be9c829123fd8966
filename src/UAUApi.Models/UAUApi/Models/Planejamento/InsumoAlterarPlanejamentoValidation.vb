' Validates an InsumoAlterarPlanejamento request with FluentValidation, and the constructor
' registers every rule. Each field uses a pair of complementary When conditions, so only one
' branch applies per object. When the field is Nothing, a NotEmpty rule reports it as missing.
' Otherwise, the trimmed value is checked for a minimum length and the raw value for a maximum
' length. Produto and Contrato are checked without a null guard: they must be positive unless they
' equal -3.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
Public Class InsumoAlterarPlanejamentoValidation

    Inherits AbstractValidator(Of Global.UAUApi.Models.Planejamento.InsumoAlterarPlanejamento)


    Public Sub New()

        'EMPRESA
        Me.When(Function(c) IsNothing(c.Empresa), Sub()
                                                          ' The value here is always Nothing, so NotEmpty
                                                          ' always fails and its only role is to produce the
                                                          ' "must be informed" message.
                                                          RuleFor(Function(c) c.Empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")

                                                      End Sub)

        ' This condition is the exact complement of the one above, so a given Empresa hits either
        ' the missing-value message or the range check, never both.
        Me.When(Function(c) Not IsNothing(c.Empresa), Sub()
                                                           ' Zero and negative codes fail this check, for
                                                           ' example 0 or -5.
                                                           RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")

                                                       End Sub)

        'OBRA 
        Me.When(Function(c) IsNothing(c.Obra), Sub()
                                                    RuleFor(Function(c) c.Obra).NotEmpty().WithMessage("O código da obra deve ser informado.")

                                                End Sub)

        Me.When(Function(c) Not IsNothing(c.Obra), Sub()
                                                        ' The When guard is what keeps Trim from running on
                                                        ' Nothing. A value of only spaces, such as "   ",
                                                        ' trims to "" and fails with the same message as a
                                                        ' missing one.
                                                        RuleFor(Function(c) c.Obra.Trim()).MinimumLength(1).WithMessage("O código da obra deve ser informado.")

                                                    End Sub)

        Me.When(Function(c) Not IsNothing(c.Obra), Sub()
                                                        ' The length is measured before trimming, so
                                                        ' surrounding spaces count: " 12345" has 6
                                                        ' characters and fails.
                                                        RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")

                                                    End Sub)

        'PRODUTO

        RuleFor(Function(x) x.Produto).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c > 0) _
            .Unless(Function(y) y.Produto = -3) _
            .WithMessage("O código do produto deve ser informado.")

        'CONTRATO

        RuleFor(Function(x) x.Contrato).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) c > 0) _
            .Unless(Function(y) y.Contrato = -3) _
            .WithMessage("O código do contrato deve ser informado.")

        'ITEM

        Me.When(Function(c) IsNothing(c.Item), Sub()
                                                        ' Item follows the same null/non-null pairing as
                                                        ' Obra, with a larger maximum length.
                                                        RuleFor(Function(c) c.Item).NotEmpty().WithMessage("O código do item deve ser informado.")

                                                    End Sub)

        Me.When(Function(c) Not IsNothing(c.Item), Sub()
                                                        ' Whitespace-only items are treated as missing
                                                        ' because the minimum length is checked on the
                                                        ' trimmed value.
                                                        RuleFor(Function(c) c.Item.Trim()).MinimumLength(1).WithMessage("O código do item deve ser informado.")

                                                    End Sub)

        Me.When(Function(c) Not IsNothing(c.Item), Sub()
                                                        ' This check also uses the untrimmed value, so
                                                        ' padding counts toward the 50-character limit.
                                                        RuleFor(Function(c) c.Item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")

                                                    End Sub)


        'SERVIÇO

        Me.When(Function(c) IsNothing(c.Servico), Sub()
                                                           ' This branch runs only when Servico is Nothing and
                                                           ' always yields the missing-service message.
                                                           RuleFor(Function(c) c.Servico).NotEmpty().WithMessage("O código do serviço deve ser informado.")

                                                       End Sub)

        Me.When(Function(c) Not IsNothing(c.Servico), Sub()
                                                           ' Trimming makes a blank Servico fail here with the
                                                           ' missing-value message.
                                                           RuleFor(Function(c) c.Servico.Trim()).MinimumLength(1).WithMessage("O código do serviço deve ser informado.")

                                                       End Sub)

        Me.When(Function(c) Not IsNothing(c.Servico), Sub()
                                                           ' The raw value is limited to 10 characters, padding
                                                           ' included.
                                                           RuleFor(Function(c) c.Servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")

                                                       End Sub)

        'INSUMO

        Me.When(Function(c) IsNothing(c.Insumo), Sub()
                                                            ' Insumo is handled exactly like Servico, including
                                                            ' the 10-character limit below.
                                                            RuleFor(Function(c) c.Insumo).NotEmpty().WithMessage("O código do insumo deve ser informado.")

                                                        End Sub)

        Me.When(Function(c) Not IsNothing(c.Insumo), Sub()
                                                            ' A whitespace-only Insumo trims to empty and is
                                                            ' reported as not informed.
                                                            RuleFor(Function(c) c.Insumo.Trim()).MinimumLength(1).WithMessage("O código do insumo deve ser informado.")

                                                        End Sub)

        Me.When(Function(c) Not IsNothing(c.Insumo), Sub()
                                                            ' Eleven characters, even if some are spaces, exceed
                                                            ' this limit.
                                                            RuleFor(Function(c) c.Insumo).MaximumLength(10).WithMessage("O código do insumo deve ter no máximo 10 caracteres.")

                                                        End Sub)

        'MesPlanejamento        

        Me.When(Function(c) IsNothing(c.MesPl), Sub()
                                                             ' Only presence is enforced in this branch; the
                                                             ' format is examined only in the non-null branch
                                                             ' below.
                                                             RuleFor(Function(c) c.MesPl).NotEmpty().WithMessage("O mês de planejamento deve ser informado.")

                                                         End Sub)

        Me.When(Function(c) Not IsNothing(c.MesPl), Sub()
                                                             ' Only the trimmed length is checked, not the
                                                             ' mm/yyyy pattern, so any seven characters such as
                                                             ' "abcdefg" pass while a six-character value fails.
                                                             ' There is no maximum length for this field.
                                                             RuleFor(Function(c) c.MesPl.Trim()).MinimumLength(7).WithMessage("O mês de planejamento deve ter no mínimo 7 caracteres. Exemplo: mm/yyyy.")

                                                         End Sub)
    End Sub
End Class
End Namespace
