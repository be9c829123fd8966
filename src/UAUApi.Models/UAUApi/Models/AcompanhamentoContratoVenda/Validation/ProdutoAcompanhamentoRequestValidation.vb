' Checks one product line of a tracking request. It is applied to each item by
' AcompanhamentoContratoVendaRequestValidation.
Imports FluentValidation
Imports UAUApi.Models.AcompanhamentoContratoVenda

Namespace UAUApi.Models.AcompanhamentoContratoVenda.Validation
    Public Class ProdutoAcompanhamentoRequestValidation
        Inherits AbstractValidator(Of ProdutoAcompanhamentoRequest)
        Public Sub New()
            ' Zero fails here, as negatives do.
            RuleFor(Function(c) c.QtdAMedir).GreaterThan(0).WithMessage("A quantidade a medir deve ser numérica e maior que 0.")
        End Sub
    End Class
End Namespace
