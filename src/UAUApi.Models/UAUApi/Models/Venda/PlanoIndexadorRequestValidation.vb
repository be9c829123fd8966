' Validates the index and date of a PlanoIndexadorRequest only when codGrupoPlanoIdx differs from
' Nothing. The three When blocks share that condition and are evaluated independently, so one
' request can collect several messages.
Imports FluentValidation
Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda
    Public Class PlanoIndexadorRequestValidation
        Inherits AbstractValidator(Of PlanoIndexadorRequest)

        Public Sub New()
            ' An empty indice has length 0 and passes this check, leaving the NotEmpty rule below
            ' to report it, while a 7-character indice fails only here.
            [When](Function(c) c.codGrupoPlanoIdx <> Nothing, Sub()
                                   RuleFor(Function(c As PlanoIndexadorRequest) c.indice) _
                                   .MaximumLength(5).WithMessage("A quantidade máxima de caracteres para o índice é 5.")
                               End Sub)

            [When](Function(c) c.codGrupoPlanoIdx <> Nothing, Sub()
                                   RuleFor(Function(c As PlanoIndexadorRequest) c.indice) _
                                   .NotEmpty().WithMessage("O plano indexador deve ser informado.")
                               End Sub)

            ' The date is required under the same condition, whether or not indice passed its own
            ' rules.
            [When](Function(c) c.codGrupoPlanoIdx <> Nothing, Sub()
                                   RuleFor(Function(c As PlanoIndexadorRequest) c.data) _
                                   .NotEmpty().WithMessage("A data do plano indexador deve ser informada.")
                               End Sub)
        End Sub
    End Class
End Namespace
