' Caps the composition code at 10 characters, checking it only when a value is present so that a
' missing code passes.
Imports FluentValidation

Namespace UAUApi.Models.InsumosGeral
Public Class ComposicaoSubstituirValidation
    Inherits AbstractValidator(Of ComposicaoSubstituir)

    Public Sub New()

        [When](Function(c As ComposicaoSubstituir) Not IsNothing(c.codigoComposicao), Sub() RuleFor(Function(c) c.codigoComposicao).MaximumLength(10) _
            .WithMessage("O código da composição deve ter no máximo 10 caracteres."))

    End Sub
End Class
End Namespace
