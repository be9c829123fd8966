' Defines the quantity and target fields of the monthly service planning update request, plus a
' FluentValidation validator for it. The validator builds all its rules in its constructor. Each
' rule is wrapped in a When condition that decides whether the rule runs for a given request. A
' single request can therefore collect several messages at once.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento
Partial Public Class AtualizarServicoPlanejamentoMes

#If False Then ' declared in AtualizarServicoPlanejamentoMes.vb
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Produto As String
    Public Property Contrato As String
    Public Property Item As String
    Public Property Servico As String
    Public Property Mes As String
#End If
    Public Property Quantidade As Double
    Public Property EaMeta As Double
    Public Property CustoMeta As Double
#If False Then ' declared in AtualizarServicoPlanejamentoMes.vb
    Public Property Usuario As String
#End If


End Class

''' <summary>
''' FluentValidation runs these rules when Validate is called on a request, and each failed rule
''' adds its Portuguese message.
''' </summary>
Public Class AtualizarServicoPlanejamentoMesValidation
    Inherits AbstractValidator(Of AtualizarServicoPlanejamentoMes)

    Public Sub New()

        ' IsNothing on a Short is never true, so this rule always runs: an Empresa of 0 or -3
        ' fails and 1 passes.
        [When](Function(c) (Not IsNothing(c.Empresa)),
             Sub() RuleFor(Function(c) (c.Empresa)).GreaterThan(CShort(0)).WithMessage("O código da empresa não foi informado ou é inválido."))


        ' Each field has two conditions: NotEmpty when the value is Nothing or blank, the length
        ' limit when it is not Nothing.
        [When](Function(c) (String.IsNullOrWhiteSpace(c.Obra)),
         Sub() RuleFor(Function(c) (c.Obra)).NotEmpty().WithMessage("O codigo da obra deve ser informado."))

        ' A value made only of spaces breaks both rules; six spaces fail NotEmpty and also exceed
        ' the five-character limit.
        [When](Function(c) (Not IsNothing(c.Obra)),
             Sub() RuleFor(Function(c) (c.Obra)).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))


        [When](Function(c) (String.IsNullOrWhiteSpace(c.Produto)),
         Sub() RuleFor(Function(c) (c.Produto)).NotEmpty().WithMessage("O código do produto deve ser informado."))

        [When](Function(c) (Not IsNothing(c.Produto)),
             Sub() RuleFor(Function(c) (c.Produto)).MaximumLength(10).WithMessage("O código do produto deve ter no máximo 10 caracteres."))


        [When](Function(c) (String.IsNullOrWhiteSpace(c.Contrato)),
        Sub() RuleFor(Function(c) (c.Contrato)).NotEmpty().WithMessage("O código do contrato deve ser informado."))

        [When](Function(c) (Not IsNothing(c.Contrato)),
             Sub() RuleFor(Function(c) (c.Contrato)).MaximumLength(10).WithMessage("O código do contrato deve ter no máximo 10 caracteres."))


        [When](Function(c) (String.IsNullOrWhiteSpace(c.Item)),
        Sub() RuleFor(Function(c) (c.Item)).NotEmpty().WithMessage("O código do item deve ser informado."))

        [When](Function(c) (Not IsNothing(c.Item)),
             Sub() RuleFor(Function(c) (c.Item)).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres."))


        [When](Function(c) (String.IsNullOrWhiteSpace(c.Servico)),
             Sub() RuleFor(Function(c) (c.Servico)).NotEmpty().WithMessage("O codigo do serviço deve ser informado."))

        [When](Function(c) (Not IsNothing(c.Servico)),
             Sub() RuleFor(Function(c) (c.Servico)).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres."))


        ' Only Nothing triggers NotEmpty here, unlike the other strings. An empty string skips
        ' this rule and instead fails the minimum length rule below with length 0.
        [When](Function(c) (IsNothing(c.Mes)),
             Sub() RuleFor(Function(c) (c.Mes)).NotEmpty().WithMessage("O mês de planejamento deve ser informado."))

        ' Length is measured after Trim, so spaces around the value do not count: a six-character
        ' value padded to seven still fails.
        [When](Function(c) (Not IsNothing(c.Mes)),
             Sub() RuleFor(Function(c) (c.Mes.Trim)).MinimumLength(7).WithMessage("O mês de planejamento deve ter no mínimo 7 caracteres. Exemplo: mm/yyyy."))


        ' Only Nothing is rejected; an empty or blank Usuario passes, since no length rule
        ' follows.
        [When](Function(c) IsNothing(c.Usuario),
             Sub() RuleFor(Function(c) (c.Usuario)).NotEmpty().WithMessage("O código do usuário deve ser informado."))

    End Sub


End Class

End Namespace
