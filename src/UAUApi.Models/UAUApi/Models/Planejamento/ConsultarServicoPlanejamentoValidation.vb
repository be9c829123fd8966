' Defines the FluentValidation rules for a ConsultarServicoPlanejamento request. A positive
' Empresa is required only when one is given. Obra, Produto, Contrato, Item and Servico must each
' be filled in and fit a maximum length. The constructor registers every rule, and each failing
' rule adds its own message to the result.
Imports FluentValidation
Imports UAUApi.Models.Planejamento

Namespace UAUApi.Models.Planejamento
Public Class ConsultarServicoPlanejamentoValidation
    Inherits AbstractValidator(Of ConsultarServicoPlanejamento)
    Public Sub New()
        ' A missing Empresa adds no error. A value of 0 or less fails GreaterThan(0).
        [When](Function(c) Not IsNothing(c.Empresa),
             Sub()
                 RuleFor(Function(c) c.Empresa).GreaterThan(0).WithMessage("O código da empresa é inválido.")
             End Sub)
        ' Each code gets two conditions: a null, empty or blank value gets the required
        ' message, and a non-null value gets the length check. An empty string is not null,
        ' so it also reaches the length check.
        [When](Function(c) String.IsNullOrWhiteSpace(c.Obra),
             Sub()
                 ' NotEmpty rejects null, empty and whitespace, so it always fails inside this
                 ' branch. Any blank Obra therefore gets the required message.
                 RuleFor(Function(c) c.Obra).NotEmpty.WithMessage("O codigo da obra deve ser informado.")
             End Sub)
        [When](Function(c) Not IsNothing(c.Obra),
             Sub()
                 ' The length counts every character, spaces included. "   " gets the required
                 ' message but passes this check, and "123456" fails here with six characters.
                 RuleFor(Function(c) c.Obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
             End Sub)
        [When](Function(c) String.IsNullOrWhiteSpace(c.Produto),
             Sub()
                 RuleFor(Function(c) c.Produto).NotEmpty.WithMessage("O código do produto deve ser informado.")
             End Sub)
        [When](Function(c) Not IsNothing(c.Produto),
             Sub()
                 RuleFor(Function(c) c.Produto).MaximumLength(10).WithMessage("O código do produto deve ter no máximo 10 caracteres.")
             End Sub)
        [When](Function(c) String.IsNullOrWhiteSpace(c.Contrato),
             Sub()
                 RuleFor(Function(c) c.Contrato).NotEmpty.WithMessage("O código do contrato deve ser informado.")
             End Sub)
        [When](Function(c) Not IsNothing(c.Contrato),
             Sub()
                 RuleFor(Function(c) c.Contrato).MaximumLength(10).WithMessage("O código do contrato deve ter no máximo 10 caracteres.")
             End Sub)
        [When](Function(c) String.IsNullOrWhiteSpace(c.Item),
             Sub()
                 RuleFor(Function(c) c.Item).NotEmpty.WithMessage("O código do item deve ser informado.")
             End Sub)
        [When](Function(c) Not IsNothing(c.Item),
             Sub()
                 ' Item allows up to 50 characters, more than any other code here.
                 RuleFor(Function(c) c.Item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")
             End Sub)
        [When](Function(c) String.IsNullOrWhiteSpace(c.Servico),
             Sub()
                 RuleFor(Function(c) c.Servico).NotEmpty.WithMessage("O codigo do serviço deve ser informado.")
             End Sub)
        [When](Function(c) Not IsNothing(c.Servico),
             Sub()
                 ' With ten characters, "SERV000001" passes and "SERV0000012" fails.
                 RuleFor(Function(c) c.Servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
             End Sub)
    End Sub
End Class
End Namespace
