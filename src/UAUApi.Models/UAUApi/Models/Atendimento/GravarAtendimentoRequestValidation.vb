' Validates a GravarAtendimentoRequest with FluentValidation; every rule is registered once in the
' constructor and runs whenever the validator is applied to a request. Each rule sits in its own
' When block that first checks the nested atendimento object and then the field itself, so a
' missing object or field skips the rule instead of failing or throwing.
Option Explicit On
Option Infer Off
Option Strict On

Imports FluentValidation

Namespace UAUApi.Models.Atendimento
Public Class GravarAtendimentoRequestValidation
    Inherits AbstractValidator(Of GravarAtendimentoRequest)
    Public Sub New()
        ' The three user fields share the same 8-character cap and message; for example an
        ' 8-character value passes while a 9-character one fails.
        [When](Function(c) Not IsNothing(c.atendimento) AndAlso Not IsNothing(c.atendimento.usrrespon_atd), Sub()
                                                                         RuleFor(Function(c) c.atendimento.usrrespon_atd).MaximumLength(8).WithMessage("O usuário deve ter no máximo 8 caracteres.")
                                                                     End Sub)

        [When](Function(c) Not IsNothing(c.atendimento) AndAlso Not IsNothing(c.atendimento.usrcad_atd), Sub()
                                                                      RuleFor(Function(c) c.atendimento.usrcad_atd).MaximumLength(8).WithMessage("O usuário deve ter no máximo 8 caracteres.")
                                                                  End Sub)

        [When](Function(c) Not IsNothing(c.atendimento) AndAlso Not IsNothing(c.atendimento.usrcancel_atd), Sub()
                                                                         RuleFor(Function(c) c.atendimento.usrcancel_atd).MaximumLength(8).WithMessage("O usuário deve ter no máximo 8 caracteres.")
                                                                     End Sub)

        ' Both bounds are inclusive, so 0 and 4 pass and 5 fails.
        [When](Function(x) Not IsNothing(x.atendimento) AndAlso Not IsNothing(x.atendimento.tipo_atd), Sub()
                                                                    RuleFor(Function(x) x.atendimento.tipo_atd).InclusiveBetween(CByte(0), CByte(4)).WithMessage("O valor para o tipo de atendimento deve estar entre 0 e 4.")
                                                                End Sub)

        ' Zero itself is rejected and only a value strictly above 0 passes, while leaving the
        ' field empty skips the check.
        [When](Function(x) Not IsNothing(x.atendimento) AndAlso Not IsNothing(x.atendimento.vlrmaoobra_atd), Sub()
                                                                          RuleFor(Function(x) x.atendimento.vlrmaoobra_atd).GreaterThan(0).WithMessage("O valor da mão de obra deve ser maior que 0, caso informado.")
                                                                      End Sub)
    End Sub
End Class
End Namespace
