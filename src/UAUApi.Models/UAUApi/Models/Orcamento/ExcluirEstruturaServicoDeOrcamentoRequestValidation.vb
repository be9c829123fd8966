Imports FluentValidation

Namespace UAUApi.Models.Orcamento
    ''' <summary>
    ''' A delete names the structure by the same key as the lookup, so the lookup's rules apply.
    ''' </summary>
    Public Class ExcluirEstruturaServicoDeOrcamentoRequestValidation
        Inherits AbstractValidator(Of ExcluirEstruturaServicoDeOrcamentoRequest)

        Public Sub New()
            Include(New ConsultarEstruturaOrcaPorChaveRequestValidation())
        End Sub
    End Class
End Namespace
