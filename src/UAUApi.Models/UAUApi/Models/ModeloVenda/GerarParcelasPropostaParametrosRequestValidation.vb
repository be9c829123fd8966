' FluentValidation rules for the proposal installment request, checking the model parameter list,
' company code and work code, each with its own message.
Imports FluentValidation

Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe de validação do request do serviço de geração das parcelas da proposta
''' </summary>
''' <remarks></remarks>
Public Class GerarParcelasPropostaParametrosRequestValidation
    Inherits AbstractValidator(Of GerarParcelasPropostaRequest)

    Sub New()
        ' A null or empty list fails; otherwise each item is checked by
        ' ParametroModeloVendaRequestValidation.
        RuleFor(Function(x) x.parametromodelovenda).NotEmpty().WithMessage("Deverá informar pelo menos um parametro do modelo para gerar as parcelas.").SetCollectionValidator(New ParametroModeloVendaRequestValidation)
        ' NotEmpty on this Short also rejects zero, its default value.
        RuleFor(Function(x) x.codigoEmpresa).NotNull().WithMessage("O código da empresa não pode estar vazio.").NotEmpty().WithMessage("O código da empresa não pode estar em branco.")
        RuleFor(Function(x) x.codigoObra).NotNull().WithMessage("O código da obra não pode estar vazio.").NotEmpty().WithMessage("O código da obra não pode estar em branco.")
    End Sub
End Class
End Namespace
