' Validates an approval-confirmation request by running the per-item validator on each entry of
' listaConfirmarAprovacaoCotacao.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class AprovacaoConfirmacaoCotacaoPorObraRequestValidation
        Inherits AbstractValidator(Of AprovacaoConfirmacaoCotacaoPorObraRequest)

        Public Sub New()
            RuleFor(Function(x) x.listaConfirmarAprovacaoCotacao).SetCollectionValidator(New DadosAprovacaoConfirmacaoCotacaoPorObraRequestValidation)
        End Sub
    End Class
End Namespace
