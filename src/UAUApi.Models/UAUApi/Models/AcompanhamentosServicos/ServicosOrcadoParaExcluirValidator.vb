' Applies length limits to a ServicosOrcadoParaExcluir through FluentValidation rules that the
' constructor registers once. Every rule is wrapped in When, so a property left as Nothing is not
' checked. Each supplied value longer than its cap adds its own Portuguese error message.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos

    Public Class ServicosOrcadoParaExcluirValidator
        Inherits AbstractValidator(Of ServicosOrcadoParaExcluir)

        Sub New()

            [When](Function(c) Not IsNothing(c.servico), Sub()

                                                           RuleFor(Function(c) c.servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")

                                                       End Sub)

            [When](Function(c) Not IsNothing(c.item), Sub()

                                                        RuleFor(Function(c) c.item).MaximumLength(50).WithMessage("O código do item deve ter no máximo 50 caracteres.")

                                                    End Sub)

            ' periodo has the same 10-character cap as mes in
            ' AcompanharServicoPLRequestValidation, so a 10-character value passes and an
            ' 11-character one fails.
            [When](Function(c) Not IsNothing(c.periodo), Sub()

                                                           RuleFor(Function(c) c.periodo).MaximumLength(10).WithMessage("O período deve ter no máximo 10 caracteres.")

                                                       End Sub)

            [When](Function(c) Not IsNothing(c.sequencia), Sub()

                                                             RuleFor(Function(c) c.sequencia).MaximumLength(20).WithMessage("A sequência deve ter no máximo 20 caracteres.")

                                                         End Sub)
            ' If codExternoIntegracao has 21 characters and servico has 11, validation reports
            ' both messages, because each rule is evaluated separately.
            [When](Function(c) Not IsNothing(c.codExternoIntegracao), Sub()
                                                                        RuleFor(Function(c) c.codExternoIntegracao).MaximumLength(20).WithMessage("O código externo de integração deve ter no máximo 20 caracteres.")
                                                                    End Sub)

        End Sub

    End Class

End Namespace
