' Requires that the price table date is present on the detailed unit search request.
Imports FluentValidation


Namespace UAUApi.Models.Espelho
Public Class BuscaUnidadesDeAcordoComWhereDetalhadoRequestValidation
    Inherits AbstractValidator(Of BuscaUnidadesDeAcordoComWhereDetalhadoRequest)

    Public Sub New()
        ' The condition is always True, so this rule applies to every request. NotEmpty checks
        ' presence only, not the date format named in the message.
        [When](Function(c) True, Function()
                                   Return _
                        RuleFor(Function(c) c.data_tabela_preco).NotEmpty().WithMessage("A data da tabela de preço deve ser informada no formato MM-dd-AAAA (Ex: 12-25-2019)")
                               End Function)
    End Sub
End Class


End Namespace
