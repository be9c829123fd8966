' Limits the Atividade of a DadosRelacionamentoRequest to the four activity codes listed in its
' message.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
    Public Class DadosRelacionamentoRequestValidation
        Inherits AbstractValidator(Of DadosRelacionamentoRequest)

        Public Sub New()
            ' CByte makes both bounds Byte so they fit the comparison, and both ends are
            ' inclusive, so 0 and 3 pass while 4 fails.
            RuleFor(Function(dr) dr.Atividade).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(CByte(0), CByte(3)).WithMessage("A atividade deve ser 0 - Atividade imobliária, 1 - Prestação de serviço, 2 - Ativo imobilizado ou 3 - Locação de equipamentos.")
        End Sub

    End Class
End Namespace
