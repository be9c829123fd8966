' Rejects a request whose Descricao is empty; VB string equality treats Nothing as equal to an
' empty string, so a missing Descricao also triggers the NotEmpty rule and its message.
Imports FluentValidation

Namespace UAUApi.Models.InsumosGeral
Public Class InsumosGeralPorDescricaoRequestValidation
    Inherits AbstractValidator(Of InsumosGeralPorDescricaoRequest)

    Public Sub New()

        [When](Function(c As InsumosGeralPorDescricaoRequest) c.Descricao = "", Sub() RuleFor(Function(c) c.Descricao).NotEmpty() _
             .WithMessage("O filtro para consulta de insumos deve ser informado."))

    End Sub
End Class
End Namespace
