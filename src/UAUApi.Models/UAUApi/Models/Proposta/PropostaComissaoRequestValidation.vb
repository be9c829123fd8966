' Validates one commission entry of a proposal by registering FluentValidation rules once in the
' constructor, which then run on every validation of a comissaoProposta. Most rules check one
' field at a time: it must be present, then in range or in the 0/1 set. Conditional blocks link
' percentage and value to each other and check optional fields only when they are supplied.
Imports FluentValidation

Namespace UAUApi.Models.Proposta

    Public Class PropostaComissaoRequestValidation
        Inherits AbstractValidator(Of comissaoProposta)

        Public Sub New()
            ' With StopOnFirstFailure, a missing value reports only the "não pode estar vazio"
            ' message and skips the GreaterThan check, so each field yields at most one error.
            RuleFor(Function(x) x.numComissao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da comissão da proposta não pode estar vazio.").GreaterThan(0).WithMessage("O código da comissão da proposta deve ser maior que 0.")
            RuleFor(Function(x) x.codPessoa).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da pessoa na comissão da proposta não pode estar vazio.").GreaterThan(0).WithMessage("O código da pessoa na comissão da proposta deve ser maior que 0.")
            ' This block and the next one together make percentage and value required as a pair.
            ' For example, PorcComissao 5 with valorComissao 0 fails here, while both at 0 passes
            ' because neither condition holds. The rule targets the whole object, so the error is
            ' not tied to a single field.
            [When](Function(x) x.PorcComissao > 0, Sub()
                                                     RuleFor(Function(c) c).Must(Function(z) z.valorComissao > 0).WithMessage("Quando for informado um percentual da comissão, o valor da comissão deve ser informado.")
                                                 End Sub)
            [When](Function(x) x.valorComissao > 0, Sub()
                                                      RuleFor(Function(c) c).Must(Function(z) z.PorcComissao > 0).WithMessage("Quando for informado um valor de comissão, o percentual da comissão deve ser informada.")
                                                  End Sub)
            ' The same null-then-membership pattern repeats for each 0/1 flag below. Any value
            ' other than 0 or 1, such as 2, produces the second message.
            RuleFor(Function(x) x.tipoPagamento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo de pagamento da comissão não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O tipo de pagamento da comissão deve ser: 0 - Direto ou 1 - Indireto.")
            RuleFor(Function(x) x.tipoLancamento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo de lançamento da comissão não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O tipo de lançamento da comissão deve ser: 0 - Comissão ou 1 - Bonificação.")
            RuleFor(Function(x) x.sobreRecebimento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção sobreRecebimento dos integrantes da comissão não pode estar vazia.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção sobreRecebimento dos integrantes da comissão deve ser: 0 - Não ou 1 - Sim.")
            ' regraLiberacao is optional: when it has no value, no rule runs for it.
            [When](Function(x) x.regraLiberacao.HasValue, Sub()
                                                            RuleFor(Function(c) c).Must(Function(z) CBool(z.regraLiberacao = 0 Or z.regraLiberacao = 1)).WithMessage("A opção regraLiberacao dos integrantes da comissão deve ser: 0 - Não ou 1 - Sim.")
                                                        End Sub)
            RuleFor(Function(x) x.gerarProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção gerar processo de pagamento da comissão não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção gerar processo de pagamento da comissão deve ser: 0 - Não ou 1 - Sim.")
            RuleFor(Function(x) x.indicaCaptador).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção indicaCaptador da comissão não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("A opção indicaCaptador da comissão deve ser: 0 - Não ou 1 - Sim.")
            ' NotEmpty also rejects the type's default or blank value, so a present but empty
            ' value gets the "em branco" message.
            RuleFor(Function(x) x.gerarComissao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A opção gerar controle de comissão não pode estar vazio.").NotEmpty().WithMessage("A opção gerar controle de comissão não pode estar em branco.")
            ' A null codigoCargo skips the check. A value of 5 characters passes, and "ABCDEF"
            ' (length 6) fails.
            [When](Function(x) x.codigoCargo IsNot Nothing, Sub()
                                                              RuleFor(Function(c) c).Must(Function(z) z.codigoCargo.Length < 6).WithMessage("O cargo deve ter no máximo 5 caracteres.")
                                                          End Sub)

        End Sub

    End Class
End Namespace
