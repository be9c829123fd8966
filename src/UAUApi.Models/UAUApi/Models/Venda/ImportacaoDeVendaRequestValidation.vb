' Requires the xml_vendas text of an ImportacaoDeVendaRequest to be informed, its only rule.
Imports FluentValidation
Imports System.ComponentModel.DataAnnotations

Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda

Public Class ImportacaoDeVendaRequestValidation
    Inherits AbstractValidator(Of ImportacaoDeVendaRequest)

    Public Sub New()

        ' Whitespace-only XML passes, since the guard tests only for null or empty before NotEmpty
        ' runs.
        Me.When(Function(c) (String.IsNullOrEmpty(c.xml_vendas)), Sub() RuleFor(Function(c) c.xml_vendas).NotEmpty.WithMessage("O XML de importação de vendas deve ser informado."))

    End Sub

End Class

End Namespace
