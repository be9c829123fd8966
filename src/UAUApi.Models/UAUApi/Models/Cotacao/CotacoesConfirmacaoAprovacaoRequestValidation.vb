' Validates a quotation approval confirmation request using FluentValidation rules registered in
' the constructor. Each required property is split into two mutually exclusive branches. A null
' value gets only the "must be informed" message, and a present value gets only its range or
' length checks. The department, position and justification fields have no null branch, so leaving
' them out never fails validation.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao

Public Class CotacoesConfirmacaoAprovacaoRequestValidation
    Inherits FluentValidation.AbstractValidator(Of CotacoesConfirmacaoAprovacao)


    Public Sub New()
        ' IsNothing combined with NotEmpty makes a null value always fail with the required
        ' message, and the non-null branches below never run for it, so a property never reports
        ' both messages.
        [When](Function(c) IsNothing(c.empresa),
             Sub()
                RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado.")
             End Sub)

        [When](Function(c) IsNothing(c.obra),
             Sub()
                RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado.")
             End Sub)

        [When](Function(c) IsNothing(c.numSimulacao),
             Sub()
                RuleFor(Function(c) c.numSimulacao).NotEmpty().WithMessage("O número da simulação da cotação deve ser informado.")
             End Sub)


        [When](Function(c) IsNothing(c.NumCotacao),
             Sub()
                RuleFor(Function(c) c.NumCotacao).NotEmpty().WithMessage("O número da cotação deve ser informado.")
             End Sub)

        ' Reached only for a present value: empresa = 0 or any negative number fails
        ' GreaterThan(0).
        [When](Function(c) Not IsNothing(c.empresa),
             Sub()
                RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
             End Sub)

        [When](Function(c) Not IsNothing(c.obra),
             Sub()
                RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
             End Sub)

        ' The required rule runs only on null, so an empty string reaches here: obra = "" passes
        ' MaximumLength(5) and fails this rule, while "ABCDEF" (6 characters) fails only the
        ' length rule.
        [When](Function(c) Not IsNothing(c.obra),
             Sub()
                RuleFor(Function(c) c.obra).NotEqual("").WithMessage("O código da obra não pode ser vazio.")
             End Sub)

        [When](Function(c) Not IsNothing(c.numSimulacao),
             Sub()
                RuleFor(Function(c) c.numSimulacao).GreaterThan(0).WithMessage("O número da simulação da cotação deve ser numérico e maior que zero.")
             End Sub)


        [When](Function(c) Not IsNothing(c.NumCotacao),
             Sub()
                RuleFor(Function(c) c.NumCotacao).GreaterThan(0).WithMessage("O número da cotação deve ser numérico e maior que zero.")
             End Sub)

        [When](Function(c) IsNothing (c.usuario),
             Sub()
                RuleFor(Function(c) c.usuario).NotEmpty().WithMessage("Deve ser informado o usuário da aprovação.")
             End Sub)

        ' A present usuario is checked only for length, so a 9-character name fails and an empty
        ' string passes.
        [When](Function(c) Not IsNothing(c.usuario),
             Sub()
                RuleFor(Function(c) c.usuario).MaximumLength(8).WithMessage("O usuário deve ter no máximo 8 caracteres.")
             End Sub)

        ' Optional fields: null skips them entirely, and present values are capped at 5, 5 and 250
        ' characters.
        [When](Function(c) Not IsNothing(c.departamentoUsr),
             Sub()
                RuleFor(Function(c) c.departamentoUsr).MaximumLength(5).WithMessage("O código do departamento deve ter no máximo 5 caracteres.")
             End Sub)

        [When](Function(c) Not IsNothing(c.cargoUsr),
             Sub()
                RuleFor(Function(c) c.cargoUsr).MaximumLength(5).WithMessage("O código do cargo deve ter no máximo 5 caracteres.")
             End Sub)

        [When](Function(c) Not IsNothing(c.obsJustificativa),
             Sub()
                RuleFor(Function(c) c.obsJustificativa).MaximumLength(250).WithMessage("A observação da justificativa deve ter no máximo 250 caracteres.")
             End Sub)


    End Sub


End Class


End Namespace
