' Validates a request to create or update a measurement under a contract with FluentValidation,
' registering every rule in the constructor inside a When guard. Most guards select exactly the
' failing case, so each rule only supplies its error message. Some rules depend on other fields:
' the supplier code is needed only without a CNPJ/CPF, item-level advances exclude request-level
' ones, and any item lacking a tracking code makes NumeroMedicao mandatory.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
    Public Class ManterMedicaoRequestValidation
        Inherits AbstractValidator(Of ManterMedicaoRequest)

        Public Sub New()

            ' Empresa and NumeroContrato follow the same pattern: the rule is added only when the
            ' value is 0, where NotEmpty always fails.
            [When](Function(c) c.Empresa = 0, Sub()
                                                RuleFor(Function(c) c.Empresa).NotEmpty().
                                                WithMessage("O código da empresa deve ser informado.")
                                            End Sub)

            [When](Function(c) c.NumeroContrato = 0, Sub()
                                                       RuleFor(Function(c) c.NumeroContrato).NotEmpty().
                                                   WithMessage("O código do contrato deve ser informado.")
                                                   End Sub)

            [When](Function(c) Not String.IsNullOrEmpty(c.CNPJFornecedor), Sub()
                                                                             ' The three checks are chained on one rule, each
                                                                             ' with its own message. The 11 to 14 length allows
                                                                             ' an 11-digit CPF or a 14-digit CNPJ, so a 12-digit
                                                                             ' value that matches the pattern also passes.
                                                                             RuleFor(Function(c) c.CNPJFornecedor).Matches(RegrasValidacao.Padroes.NUMERICO_MAIOR_QUE_ZERO).
                                                                         WithMessage("O CNPJ/CPF deve ser numérico e maior que zero.").
                                                                             MinimumLength(11).
                                                                         WithMessage("CNPJ/CPF informado não correponde a um número válido. Ele deve possuir de 11 a 14 caracteres.").
                                                                             MaximumLength(14).
                                                                         WithMessage("CNPJ/CPF informado não correponde a um número válido. Ele deve possuir de 11 a 14 caracteres.")
                                                                         End Sub)

            ' The supplier code is required only as a fallback. Any non-empty CNPJFornecedor skips
            ' this rule, even when that value fails the checks above.
            [When](Function(c) String.IsNullOrEmpty(c.CNPJFornecedor) And c.CodigoFornecedor = 0, Sub()
                                                                                                    RuleFor(Function(c) c.CodigoFornecedor).NotEmpty().
                                                                                                WithMessage("O código ou CPNJ do fornecedor deve ser informado.")
                                                                                                End Sub)

            [When](Function(c) Not String.IsNullOrEmpty(c.Observacao), Sub()
                                                                        RuleFor(Function(c) c.Observacao).MaximumLength(2000).
                                                                    WithMessage("A observação para a medição deve ter no máximo 2000 caracteres")
                                                                    End Sub)


            ' The guard matches exactly the values InclusiveBetween rejects, so 0 and 1 add no
            ' rule.
            [When](Function(c) Not {0, 1}.Contains(c.UltimaMedicao), Sub()
                                                                       RuleFor(Function(c) c.UltimaMedicao).InclusiveBetween(0, 1).
                                                                   WithMessage("Os valores aceitos para a informação de última medição são: 1 - última medição e 0 - medição comum")
                                                                   End Sub)


            ' If at least one item carries its own DescontosAdiantamentos, the request-level
            ' Adiantamentos list must be empty. Requests without such items may use request-level
            ' advances freely.
            [When](Function(c) c.Itens.Any(Function(x) x.DescontosAdiantamentos.Count <> 0), Sub()
                                                                                               RuleFor(Function(c) c.Adiantamentos).Must(Function(x) x.Count = 0).
                                                                                           WithMessage("Foram  informados adiantamentos para a medição e adiantamentos específicos para o item, que só são válidos para contratos vinculados por item. Informe somente um tipo de adiantamento.")
                                                                                           End Sub)
            'Itens válidos somente pra dar baixa em medição antriga no RM.
            [When](Function(c) c.Itens.Any(Function(x) x.CodigoAcompanhamento = 0), Sub()
                                                                                      ' One item with CodigoAcompanhamento 0 is enough to
                                                                                      ' require NumeroMedicao, whatever the other items
                                                                                      ' hold.
                                                                                      RuleFor(Function(c) c.NumeroMedicao).NotEmpty.
                                                                           WithMessage("Existe item de medição com código de acompanhamento não informado, nesse caso deve ser informado o número da medição, para que as demais atualizações possam ser realizadas.")
                                                                                  End Sub)

            ' Now is read while the constructor runs, so the 100-year window is fixed when this
            ' validator instance is built, not recalculated for each validation. Both bounds are
            ' exclusive.
            [When](Function(c) Not IsNothing(c.DataBase), Sub()
                                                            RuleFor(Function(c) c.DataBase).GreaterThan(Now.AddYears(-100)).
                                                            WithMessage("A data base é inválida, fora do limite suportado.").
                                                            LessThan(Now.AddYears(100)).
                                                            WithMessage("A data base é inválida, fora do limite suportado.")
                                                        End Sub)

            ' Empty or missing UsrCadastro passes. Only values longer than 8 characters are
            ' rejected.
            [When](Function(c) Not String.IsNullOrEmpty(c.UsrCadastro), Sub()
                                                                          RuleFor(Function(c) c.UsrCadastro).MaximumLength(8).
                                                                      WithMessage("O código do usuário deve ter no máximo 8 caracteres.")
                                                                      End Sub)

        End Sub

    End Class

End Namespace
