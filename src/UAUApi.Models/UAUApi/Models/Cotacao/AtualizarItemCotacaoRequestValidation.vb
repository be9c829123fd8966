' Validates an update request for quotation items. When the item list is present, it must be
' non-empty, and each element is checked by ItensCotacaoFornRequestValidation. A null list
' produces no errors here.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class AtualizarItemCotacaoRequestValidation
        Inherits AbstractValidator(Of AtualizarItemCotacaoRequest)

        Public Sub New()

            ' Stop-on-first-failure means an empty list reports only the emptiness message, and
            ' element validation runs only after NotEmpty has passed.
            [When](Function(x) Not (IsNothing(x.listaItensCotacao)), Sub()
                                                                       RuleFor(Function(c) c.listaItensCotacao) _
                                                                   .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                   .NotEmpty _
                                                                   .WithMessage("O objeto de itens de cotação não pode estar vazio.") _
                                                                   .When(Function(z) Not (IsNothing(z.listaItensCotacao))) _
                                                                   .SetCollectionValidator(New ItensCotacaoFornRequestValidation)
                                                                   End Sub)
        End Sub

    End Class

End Namespace
