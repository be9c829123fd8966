' Checks a request that changes a customized unit's status by registering FluentValidation rules
' in the constructor. Each rule is wrapped in When, so the four required fields get a presence
' check when they are missing and range checks only when they are present, giving one message per
' kind of failure.
Imports FluentValidation

Namespace UAUApi.Models.Espelho
Public Class AlterarUnidadePersonalizadaRequestValidation : Inherits AbstractValidator(Of AlterarUnidadePersonalizadaRequest)

    ''' <summary>
    ''' Cria a instância regras de validação.
    ''' </summary>
    Public Sub New()

        ' When the value is Nothing, NotEmpty fails and reports the field as missing, and the
        ' later range rules for the same field are skipped.
        [When](Function(c) IsNothing(c.codigoEmpresa), Sub() RuleFor(Function(c) c.codigoEmpresa).NotEmpty.WithMessage("O codigo da empresa deve ser informado."))
        [When](Function(c) IsNothing(c.codigoProduto), Sub() RuleFor(Function(c) c.codigoProduto).NotEmpty.WithMessage("O codigo do produto deve ser informado."))
        [When](Function(c) IsNothing(c.numeroPersonalizacao), Sub() RuleFor(Function(c) c.numeroPersonalizacao).NotEmpty.WithMessage("O numero da personalizacao deve ser informado."))
        [When](Function(c) IsNothing(c.novoStatusUnidade), Sub() RuleFor(Function(c) c.novoStatusUnidade).NotEmpty.WithMessage("O status da unidade deve ser informado."))

        'Valida o tipo dos dados:
        [When](Function(c) Not IsNothing(c.codigoEmpresa), Sub() RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0).WithMessage("O codigo da empresa deve ser numerico e maior que zero."))
        [When](Function(c) Not IsNothing(c.codigoProduto), Sub() RuleFor(Function(c) c.codigoProduto).GreaterThan(0).WithMessage("O codigo do produto deve ser numerico e maior que zero."))
        [When](Function(c) Not IsNothing(c.numeroPersonalizacao), Sub() RuleFor(Function(c) c.numeroPersonalizacao).GreaterThan(0).WithMessage("O numero da personalizacao deve ser numerico e maior que zero."))
        ' Zero is accepted here, unlike the identifiers above, because 0 is one of the allowed
        ' statuses.
        [When](Function(c) Not IsNothing(c.novoStatusUnidade), Sub() RuleFor(Function(c) c.novoStatusUnidade).GreaterThanOrEqualTo(0).WithMessage("O novo status da unidade deve ser numerico e maior ou igual a zero."))

        ' The rule targets the whole request, so a value like 5 passes the range check above but
        ' fails here, while -1 fails both and yields two messages.
        [When](Function(c) Not IsNothing(c.novoStatusUnidade), Sub() RuleFor(Function(c) c).Must(Function(x) x.novoStatusUnidade = 0 Or x.novoStatusUnidade = 7 Or x.novoStatusUnidade = 8 Or x.novoStatusUnidade = 10).WithMessage("O novo status da unidade só poderá ser (0 - Disponível, 7 - Suspenso, 8 - Fora de venda ou 10 - Dação)."))

        'Quando informado os dados, verifica o tamanho da string ou numeros informados.
        [When](Function(c) Not IsNothing(c.motivoAlteracao), Sub() RuleFor(Function(c) c.motivoAlteracao).MaximumLength(50).WithMessage("O motivo da alteração deve ter no máximo 50 caracteres."))

        ' This field is optional: it is skipped when absent, but an explicit 0 is rejected.
        [When](Function(c) Not IsNothing(c.categoriaStatusPersonalizacao), Sub() RuleFor(Function(c) c.categoriaStatusPersonalizacao).GreaterThan(0).WithMessage("A categoria de status da personalizacao deve ser numerica e maior que zero."))

    End Sub

End Class
End Namespace
