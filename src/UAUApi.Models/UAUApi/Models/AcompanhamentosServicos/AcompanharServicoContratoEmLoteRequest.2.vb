' Sets up FluentValidation rules for a batch request that records service progress on a contract,
' plus a nested validator applied to each service line. The request-level class checks the
' company, obra code, contract and logged user, then hands every element of servicos to
' ListaServicosValidator, so line errors come back together with header errors. Every rule is
' registered in a constructor, so each new validator instance carries the full rule set. Optional
' text fields are length-checked only when they hold text, and cross-field rules at the end tie
' related fields together.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos

    ''' <summary>
    ''' Validação para requests de acompanhamento de serviço de contrato em lote.
    ''' </summary>
    Public Class AcompanharServicoContratoEmLoteRequestValidation
        Inherits AbstractValidator(Of AcompanharServicoContratoEmLoteRequest)

        Public Sub New()

            RuleFor(Function(x) x.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")
            ' NotEmpty rejects a missing or blank code with its default message; the custom text
            ' attaches only to MaximumLength, the validator right before WithMessage.
            RuleFor(Function(x) x.obra).NotEmpty.MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
            RuleFor(Function(x) x.contrato_servico).GreaterThan(0).WithMessage("O código do contrato do serviço deve ser maior que 0.")

            ' The two user rules split on the value: a Nothing user fails NotEmpty, while any
            ' non-empty user is only capped at 8 characters, so a 9-character name fails the
            ' second rule.
            [When](Function(x) IsNothing(x.usuario_logado), Sub()
                                                              RuleFor(Function(x) x.usuario_logado).NotEmpty().WithMessage("O usuário deve ser informado.")
                                                          End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.usuario_logado), Sub()
                                                                             RuleFor(Function(x) x.usuario_logado).MaximumLength(8).WithMessage("O usuário logado deve ter no máximo 8 caracteres.")
                                                                         End Sub)

            ' Each element of servicos is checked with the line rules, and failures carry the
            ' element's index in the property path, such as servicos[2].item_contrato.
            RuleForEach(Function(x) x.servicos).SetValidator(New ListaServicosValidator())

        End Sub

    End Class

    ''' <summary>
    ''' Rules for a single service line: text fields are optional and length-checked only when
    ''' filled, and the last two rules check fields that depend on each other.
    ''' </summary>
    Public Class ListaServicosValidator
        Inherits AbstractValidator(Of ListaServicos)

        Public Sub New()

            RuleFor(Function(x) x.item_contrato).GreaterThan(0).WithMessage("O código do item do contrato deve ser maior que 0.")

            [When](Function(x) Not String.IsNullOrEmpty(x.servico), Sub()
                                                                       RuleFor(Function(x) x.servico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                                                                   End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.data_inicio), Sub()
                                                                          RuleFor(Function(x) x.data_inicio).MaximumLength(10).WithMessage("A data de início deve ter no máximo 10 caracteres.")
                                                                      End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.data_fim), Sub()
                                                                       RuleFor(Function(x) x.data_fim).MaximumLength(10).WithMessage("A data de fim deve ter no máximo 10 caracteres.")
                                                                   End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.mes_pl), Sub()
                                                                     RuleFor(Function(x) x.mes_pl).MaximumLength(10).WithMessage("O mês deve ter no máximo 10 caracteres.")
                                                                 End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.observacoes), Sub()
                                                                          RuleFor(Function(x) x.observacoes).MaximumLength(200).WithMessage("As observações devem ter no máximo 200 caracteres.")
                                                                      End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.etapa), Sub()
                                                                    RuleFor(Function(x) x.etapa).MaximumLength(200).WithMessage("A etapa deve ter no máximo 200 caracteres.")
                                                                End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.cod_estrutura), Sub()
                                                                            RuleFor(Function(x) x.cod_estrutura).MaximumLength(30).WithMessage("O código da estrutura deve ter no máximo 30 caracteres.")
                                                                        End Sub)

            [When](Function(x) Not String.IsNullOrEmpty(x.sequencia), Sub()
                                                                        RuleFor(Function(x) x.sequencia).MaximumLength(20).WithMessage("A sequência deve ter no máximo 20 caracteres.")
                                                                    End Sub)

            ' When a structure code is given, sequencia becomes required, so a line with
            ' cod_estrutura set and sequencia empty fails here even though the length rule above
            ' skipped it.
            [When](Function(x) Not IsNothing(x.cod_estrutura) AndAlso Not String.IsNullOrEmpty(x.cod_estrutura), Sub()
                                                                                                                    RuleFor(Function(c) c.sequencia).NotEmpty.WithMessage("O código da sequência deve ser preenchido, uma vez que o código da estrutura foi informado.")
                                                                                                                End Sub)

            ' Runs on the whole line so both fields are seen together: orcamento 5 with
            ' itemOrcamento filled passes, as does orcamento 0 with itemOrcamento empty; orcamento
            ' 5 with no item, orcamento 0 with an item, or any negative orcamento fails.
            RuleFor(Function(x) x).Must(Function(x) (x.orcamento > 0 And Not String.IsNullOrEmpty(x.itemOrcamento)) Or (x.orcamento = 0 And String.IsNullOrEmpty(x.itemOrcamento))).WithMessage("O item do serviço do orçamento deve ser preenchido quando houver código de orçamento.")

        End Sub

    End Class

End Namespace
