' Holds the FluentValidation rules for an InserirEstruturaServicoDeOrcamentoRequest, all
' registered in the constructor and each guarded by a When on one field. For obra, item, servico
' and sequencia, the presence rules fire only when the field is Nothing. numOrcamento must not be
' 0. obra, sequencia and usuario are capped at 5, 20 and 8 characters, empresa must be positive
' when given, and tipoEstrutura is limited to 0 or 1.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
    Public Class InserirEstruturaServicoDeOrcamentoRequestValidation
        Inherits AbstractValidator(Of InserirEstruturaServicoDeOrcamentoRequest)

        Public Sub New()

            Me.When(Function(c) IsNothing(c.empresa) = False, Sub()
                                                                  Me.RuleFor(Function(c) c.empresa).GreaterThan(CShort(0)).WithMessage("O código da empresa é inválido.")
                                                              End Sub)

            ' The condition tests only for Nothing, so NotEmpty fires for a null obra, while an
            ' empty string skips it and also passes the five-character cap below.
            Me.When(Function(c) IsNothing(c.obra), Sub()
                                                       Me.RuleFor(Function(c) c.obra).NotEmpty().WithMessage($"O código da obra deve ser informado.")

                                                   End Sub)

            Me.When(Function(c) IsNothing(c.obra) = False, Sub()
                                                               Me.RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage($"O código da obra deve ter no máximo 5 caracteres.")

                                                           End Sub)


            ' Same pattern for item and servico: only null is rejected, and any non-null value
            ' passes unchecked. numOrcamento is an Integer, so an omitted one is 0.
            Me.When(Function(c) c.numOrcamento = 0, Sub()
                                                               ' NotEmpty fails on a numeric default value, so once
                                                               ' the condition has matched 0 this rule always
                                                               ' reports the missing-number message; negative
                                                               ' numbers never reach it.
                                                               Me.RuleFor(Function(c) c.numOrcamento).NotEmpty().WithMessage("O número do orçamento deve ser informado.")
                                                           End Sub)

            Me.When(Function(c) IsNothing(c.item), Sub()
                                                       Me.RuleFor(Function(c) c.item).NotEmpty().WithMessage("O código do item deve ser informado.")
                                                   End Sub)

            Me.When(Function(c) IsNothing(c.servico), Sub()
                                                          Me.RuleFor(Function(c) c.servico).NotEmpty().WithMessage("O código do serviço/item deve ser informado.")
                                                      End Sub)

            Me.When(Function(c) IsNothing(c.sequencia), Sub()
                                                            Me.RuleFor(Function(c) c.sequencia).NotEmpty().WithMessage("O código da sequência deve ser informado.")
                                                        End Sub)

            ' Any non-null sequencia up to 20 characters passes both sequencia rules, while a
            ' 21-character one fails here.
            Me.When(Function(c) IsNothing(c.sequencia) = False, Sub()
                                                                    Me.RuleFor(Function(c) c.sequencia).MaximumLength(20).WithMessage("O código da sequência deve ter no máximo 20 caracteres.")
                                                                End Sub)


            ' usuario has no presence rule, so a null value is never checked and only a supplied
            ' one is held to eight characters.
            Me.When(Function(c) IsNothing(c.usuario) = False, Sub()
                                                                  Me.RuleFor(Function(c) c.usuario).MaximumLength(8).WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
                                                              End Sub)

            Me.When(Function(c) IsNothing(c.tipoEstrutura) = False, Sub()
                                                                        ' Must is attached to the whole request rather than
                                                                        ' the field, so a failure such as tipoEstrutura = 2
                                                                        ' is reported against the root object instead of
                                                                        ' tipoEstrutura.
                                                                        Me.RuleFor(Function(c) c).Must(Function(x)
                                                                                                           Return x.tipoEstrutura = 0 Or x.tipoEstrutura = 1
                                                                                                       End Function).WithMessage("O tipo da estrutura só poderá ser (0 - Nível, 1 - Item).")

                                                                    End Sub)

        End Sub

    End Class
End Namespace
