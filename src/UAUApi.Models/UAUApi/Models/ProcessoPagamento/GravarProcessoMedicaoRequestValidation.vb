' Checks a GravarProcessoMedicaoRequest with FluentValidation before it is used. It requires the
' company, contract and measurement codes and two 0/1 flags. It requires a delivery forecast date
' only when either flag is on, caps the lengths of some text fields, and hands the parameter
' object, the installments and the fiscal documents to their own validators. All rules are
' registered once in the constructor and run against each request that is validated.
' StopOnFirstFailure makes a null value report only its null message, not a range error as well.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class GravarProcessoMedicaoRequestValidation : Inherits AbstractValidator(Of GravarProcessoMedicaoRequest)

        Public Sub New()
            ' A null Empresa stops the chain, so GreaterThan(0) then only rejects zero or negative
            ' codes.
            RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da empresa do processo de pagamento não pode estar vazio.").GreaterThan(0).WithMessage("O código da empresa do processo de pagamento deve ser maior que 0")
            ' The range 1 to Integer.MaxValue just means a positive code. The message appends
            ' Integer.MaxValue as text, so it ends with 2147483647.
            RuleFor(Function(x) x.Contrato).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código do contrato não pode estar vazio.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O código do contrato deve estar no intervalo entre 1 e " & Integer.MaxValue)
            RuleFor(Function(x) x.Medicao).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da medição não pode estar vazio.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da medição deve estar no intervalo entre 1 e " & Integer.MaxValue)

            ' Must accepts exactly 0 or 1; a value of 2 passes NotNull but fails here with the 0/1
            ' message.
            RuleFor(Function(x) x.ControlarEstoque).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo controlarEstoque não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O campo controlarEstoque só aceita os valores: 0 - Não ou 1 - Sim")
            ' NotNull and NotEmpty give separate messages, so a missing value and a default or
            ' blank one are reported differently.
            RuleFor(Function(x) x.MesPlanejamento).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("A data de mês do vínculo PL não pode estar vazia.").NotEmpty().WithMessage("A data de mês do vínculo PL não pode estar em branco.")
            RuleFor(Function(x) x.AcompanhaEntrega).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo acompanhaEntrega não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O campo acompanhaEntrega só aceita os valores: 0 - Não ou 1 - Sim")

            ' Either flag alone turns the date rule on. For example, AcompanhaEntrega = 0 with
            ' ControlarEstoque = 1 still requires DataPrevisaoEntrega, and with both at 0 the date
            ' is not checked at all.
            [When](Function(x) x.AcompanhaEntrega = 1 Or x.ControlarEstoque = 1, Sub()
                                                                                   RuleFor(Function(c) c.DataPrevisaoEntrega).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo dataPrevisaoEntrega não pode estar vazio.").NotEmpty.WithMessage("O campo dataPrevisaoEntrega não pode estar em branco.")
                                                                               End Sub)

            ' Only the length is limited, so an absent history text is not rejected by this rule.
            RuleFor(Function(x) x.HistoricoLancContabilApagar).MaximumLength(500).WithMessage("O campo HistoricoLancContabilApagar da parcela deve possuir no máximo 500 caracteres.")
            RuleFor(Function(x) x.HistoricoLancContabilPago).MaximumLength(500).WithMessage("O campo HistoricoLancContabilPago da parcela deve possuir no máximo 500 caracteres.")
            RuleFor(Function(x) x.HistoricoLancContabilDescNormalMed).MaximumLength(500).WithMessage("O campo HistoricoLancContabilDescNormalMed da deve possuir no máximo 500 caracteres.")
            ' A six-character category code fails this five-character limit.
            RuleFor(Function(x) x.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("O campo CategoriaMovimentacaoFinanceira da parcela deve possuir no máximo 5 caracteres.")

            ' Parametro is required, and the nested validator is built with the argument 2 for
            ' this measurement request.
            RuleFor(Function(x) x.Parametro).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de parametro do processo de pagamento é obrigatório.").SetValidator(Function(z) New ProcessoParametroRequestValidation(2))
            ' The When attached here makes the NotEmpty requirement on Parcelas apply only when
            ' Itens is not Nothing. Each installment is checked by
            ' ProcessoParcelaMedicaoRequestValidation.
            RuleFor(Function(x) x.Parcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de parcelas do processo de pagamento é obrigatório.").When(Function(z) Not IsNothing(z.Itens)).SetCollectionValidator(New ProcessoParcelaMedicaoRequestValidation)
            ' The outer condition keeps the rule from reading DocumentoFiscalServico through a
            ' null DocumentoFiscal, so a request without a fiscal document passes.
            [When](Function(x) IsNothing(x.DocumentoFiscal) = False AndAlso IsNothing(x.DocumentoFiscal.DocumentoFiscalServico) = False, Sub()
                                                                                                                                         RuleFor(Function(c) c.DocumentoFiscal.DocumentoFiscalServico).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de DocumentoFiscal não pode estar vazio.").When(Function(z) Not IsNothing(z.DocumentoFiscal.DocumentoFiscalServico)).SetValidator(New ProcessoDocumentoFiscalRequestValidation)
                                                                                                                                     End Sub)
            ' Material documents get the same null guard and the same
            ' ProcessoDocumentoFiscalRequestValidation as service documents.
            [When](Function(x) IsNothing(x.DocumentoFiscal) = False AndAlso IsNothing(x.DocumentoFiscal.DocumentoFiscalMaterial) = False, Sub()
                                                                                                                                         RuleFor(Function(c) c.DocumentoFiscal.DocumentoFiscalMaterial).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de DocumentoFiscal não pode estar vazio.").When(Function(z) Not IsNothing(z.DocumentoFiscal.DocumentoFiscalMaterial)).SetValidator(New ProcessoDocumentoFiscalRequestValidation)
                                                                                                                                     End Sub)


        End Sub
    End Class
End Namespace
