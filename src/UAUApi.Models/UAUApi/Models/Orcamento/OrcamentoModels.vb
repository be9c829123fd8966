' Validates two budget request types with FluentValidation. Each constructor registers rules
' inside When, so a rule is applied only while its condition holds, and its Portuguese message is
' reported when it fails. The second validator accepts either of two ways to identify a service
' record.
Imports FluentValidation
Imports FluentValidation.Results
Imports System.Xml.Serialization
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace UAUApi.Models.Orcamento

#Region "Cronograma"

    Public Class ExcluirPlanilhaCronogramaPorChaveRequestValidation
        Inherits AbstractValidator(Of ExcluirPlanilhaCronogramaPorChaveRequest)

        Public Sub New()
            ' Each When tests the same emptiness its NotEmpty rule checks, so the rule exists only
            ' when it will fail; a filled usuario adds no rule.
            Me.When(Function(c) String.IsNullOrEmpty(c.usuario), Function() Me.RuleFor(Function(c) c.usuario).NotEmpty.WithMessage("O usuário da exclusão deve ser informado."))
            ' empresa is checked only when supplied: a missing value gives no error, while 0 or a
            ' negative number does.
            Me.When(Function(c) Not IsNothing(c.empresa), Function() Me.RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa é inválido."))
            Me.When(Function(c) String.IsNullOrEmpty(c.obra), Function() Me.RuleFor(Function(c) c.obra).NotEmpty.WithMessage("O código da obra deve ser informado."))
            Me.When(Function(c) Not IsNothing(c.obra), Function() Me.RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))
            ' NotEmpty treats 0 as empty for a number, so numOrcamento 0 gives the error and 7
            ' skips the rule.
            Me.When(Function(c) c.numOrcamento = 0, Function() Me.RuleFor(Function(c) c.numOrcamento).NotEmpty.WithMessage("O número do orçamento deve ser informado."))
            Me.When(Function(c) String.IsNullOrEmpty(c.item), Function() Me.RuleFor(Function(c) c.item).NotEmpty.WithMessage("O código do item deve ser informado."))
            Me.When(Function(c) String.IsNullOrEmpty(c.servico), Function() Me.RuleFor(Function(c) c.servico).NotEmpty.WithMessage("O código do serviço/item deve ser informado."))

        End Sub

    End Class

#End Region

#Region "Ficha de Serviço"

    ''' <summary>
    ''' A service is identified either by company, job, budget, item and service, or by an external
    ''' integration code.
    ''' </summary>
    Public Class ConsultarServicoOrcamentoPorChaveRequestValidation
        Inherits AbstractValidator(Of ConsultarServicoOrcamentoPorChaveRequest)

        Public Sub New()
            'Chave por Empresa/Obra/Orçamento/Item/Serviço
            Me.When(Function(c) Not IsNothing(c.empresa) And IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa é inválido."))
            ' Every composite-key rule also requires codExternoIntegracao to be Nothing, so
            ' sending that code disables all of them and leaves only its 20-character limit.
            Me.When(Function(c) IsNothing(c.obra) And IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.obra).NotEmpty.WithMessage("O codigo da obra deve ser informado."))
            Me.When(Function(c) Not IsNothing(c.obra) And IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))
            ' A budget number of 0 fails only when no external code is sent.
            Me.When(Function(c) c.numOrcamento = 0 And IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.numOrcamento).NotEmpty.WithMessage("O número do orçamento deve ser informado."))
            Me.When(Function(c) IsNothing(c.item) And IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.item).NotEmpty.WithMessage("O código do item deve ser informado."))
            Me.When(Function(c) IsNothing(c.servico) And IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.servico).NotEmpty.WithMessage("O código do serviço/item deve ser informado."))
            'Chave por Codigo Externo de Integracao
            Me.When(Function(c) Not IsNothing(c.codExternoIntegracao), Function() Me.RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres."))
        End Sub
    End Class

#End Region

End Namespace
