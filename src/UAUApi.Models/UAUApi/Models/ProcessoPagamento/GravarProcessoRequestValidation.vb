Imports FluentValidation
Imports UAUApi.Models.ProcessoPagamento

Namespace UAUApi.Models.ProcessoPagamento
    ''' <summary>
    ''' Validator for GravarProcessoRequest. Every rule is registered in the constructor, including
    ''' those inside When blocks, so one request can collect several messages from unrelated rules.
    ''' </summary>
    Public Class GravarProcessoRequestValidation
        Inherits AbstractValidator(Of GravarProcessoRequest)

        ''' <summary>
        ''' Only TipoProcesso 1, 11 and 13 are accepted. The When blocks below make the other fields
        ''' depend on that value and on the two 0/1 flags.
        ''' </summary>
        Sub New()

            ' StopOnFirstFailure makes a null Empresa report only the first message, not the
            ' GreaterThan one too.
            RuleFor(Function(c) c.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da empresa do processo de pagamento não pode estar vazio.").GreaterThan(0).WithMessage("O código da empresa do processo de pagamento deve ser maior que 0")

            'Valida codigo da obra do processo de pagamento
            RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da obra não pode estar vazio.").NotEmpty().WithMessage("O código da obra não pode estar em branco.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

            'Valida tipo de fornecedor do processo de pagamento
            RuleFor(Function(x) x.CodigoFornecedor).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do fornecedor não pode estar vazio.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O código do fornecedor deve estar no intervalo entre 1 e " & Integer.MaxValue)

            'Validação do tipo de processo
            'Validação de campo obrigatório
            Dim TipoProcessoObrigatorio = RuleFor(Function(c) c.TipoProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O tipo de processo não pode estar vazio.").NotEmpty.WithMessage("O tipo de processo não pode estar em branco.").GreaterThan(0).WithMessage("O tipo de processo deve ser maior que 0.")

            'Validação dos valores aceitos para o tipo de processo
            TipoProcessoObrigatorio.Must(Function(c) c = 1 Or c = 11 Or c = 13) _
                .WithMessage("O campo tipo de processo só aceita os valores: 1 - Processo de Pagamento, 11 - Compra de patrimônio, 13 - Adiantamento de caixa de obra")

            'Validação de gestão
            'Regra para os tipos: 13
            [When](
                Function(x) x.TipoProcesso = 13,
                Sub()
                    ' Type 13 requires both flags at 0, no DataPrevisaoEntrega, TipoItem other
                    ' than 2 and no HistoricoLancContabilPago.
                    ValidarAdiantamentoCaixaObraFisico()
                End Sub)
            'Regra para os tipos: 11
            [When](
                Function(x) x.TipoProcesso = 11,
                Sub()
                    ' Type 11 requires both flags at 0 and TipoItem other than 2, but unlike type
                    ' 13 it requires a delivery date (next block).
                    ValidarCompraPatrimonio()
                End Sub)

            'Regra para os tipos: 11
            [When](
                Function(x) x.TipoProcesso = 11,
                Sub()
                    ValidarCampoDataPrevisaoEntregaFisico()
                End Sub)

            'Regra para os tipos: 1
            [When](
                Function(x) x.TipoProcesso = 1 And x.AcompanhaEntrega = 0 And x.ControlarEstoque = 0,
                Sub()
                    ' For type 1, the date follows the flags: both at 0 forbids the date here, and
                    ' either at 1 requires it further down.
                    ValidarCampoDataPrevisaoEntregaSimbolico()
                End Sub)

            'Regra para os tipos diferentes de 1
            [When](
                Function(x) Not x.TipoProcesso = 1,
                Sub()
                    ' This also fires for a TipoProcesso outside 1, 11 and 13, so such a request
                    ' gets a contract message as well as the TipoProcesso one.
                    ControlarNumerodoContrato()
                End Sub)

            'Validação de gestão
            'Regra para os tipos: 1
            RuleFor(Function(c) c.NumeroContrato).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O código do contrato não pode ser menor que zero .")

            'Validando ControlarEstoque do processo de pagamento
            RuleFor(Function(c) c.ControlarEstoque).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo controlarEstoque não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O campo controlarEstoque só aceita os valores: 0 - Não ou 1 - Sim")

            'Validando AcompanhaEntrega do processo de pagamento
            RuleFor(Function(c) c.AcompanhaEntrega).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo acompanhaEntrega não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O campo acompanhaEntrega só aceita os valores: 0 - Não ou 1 - Sim")

            'Validação de tipo item
            RuleFor(Function(c) c.TipoItem).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O campo tipoItem do processo deve ser maior ou igual a 0.").Must(Function(c) c = 0 Or c = 1 Or c = 2).WithMessage("O campo tipoItem de processo só aceita os valores:  0 - Insumos gerais, 1 - Insumos planejados, 2 - Composições gerais ")


            'Regra para campos de controle de estoque sim
            [When](
               Function(x) x.ControlarEstoque = 1,
               Sub()
                   ' The two flags cannot both be 1. With both at 1, this block and the next each
                   ' add a message.
                   ValidarCamposControleEstoqueSim()
               End Sub)

            'Regra para campos de acompanha entrega sim
            [When](
                Function(x) x.AcompanhaEntrega = 1,
                Sub()
                    ValidarCamposAcompanhaEntregaSim()
                End Sub)

            'Validação para informar a data de previsão de entrega
            [When](
                Function(x) x.AcompanhaEntrega = 1 Or x.ControlarEstoque = 1,
                Sub()
                    ' This also runs for types 11 and 13. Their own rules reject a flag of 1, so a
                    ' request with such a flag gets both messages.
                    ExigirPreenchimentoCampoDataPrevisaoEntrega()
                End Sub)

            ' TipoItem 2 forbids both flags and the date. Combined with the block above, a flag at
            ' 1 and TipoItem 2 produces conflicting messages about the date.
            [When](
               Function(x) x.TipoItem = 2,
                Sub()
                    ValidarTipoItemComposicao()
                End Sub)

            ' MaximumLength lets a null value pass, so these three texts are optional. Only their
            ' length is limited.
            RuleFor(Function(x) x.HistoricoLancContabil).MaximumLength(500).WithMessage("O campo HistoricoLancContabil da parcela deve possuir no máximo 500 caracteres.")

            RuleFor(Function(x) x.HistoricoLancContabilPago).MaximumLength(500).WithMessage("O campo HistoricoLancContabilPago da parcela deve possuir no máximo 500 caracteres.")


            RuleFor(Function(x) x.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("O campo CategoriaMovimentacaoFinanceira da parcela deve possuir no máximo 5 caracteres.")

            'Validando objeto de parametro do processo
            RuleFor(Function(x) x.Parametro).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de parametro do processo de pagamento é obrigatório.").SetValidator(Function(z) New ProcessoParametroRequestValidation(z.TipoItem))

            'Validando objeto de desconto vinculado do processo
            [When](
                Function(x) Not IsNothing(x.DescontoVinculado),
                Sub()
                    ' DescontoVinculado is optional. It is checked only when present.
                    ValidarObjetoDescontoVinculado()
                End Sub)

            'Validando objeto de parcelas do processo
            RuleFor(Function(x) x.Parcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de parcelas do processo de pagamento é obrigatório.").SetCollectionValidator(New ProcessoParcelaRequestValidation)

            'Validando objeto de itens do processo
            RuleFor(Function(x) x.Itens).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de itens do processo de pagamento é obrigatório.").SetCollectionValidator(New ProcessoItensRequestValidation)

        End Sub

        ''' <summary>
        ''' These rules target the whole request, because each one tests a field against the process
        ''' type.
        ''' </summary>
        Private Sub ValidarAdiantamentoCaixaObraFisico()

            'valor #R-65010 # Para o tipo de processo 13 - Adiantamento de caixa de obra o campo acompanhaEntrega deve ser igual a 0 - Não
            RuleFor(Function(c) c).Must(Function(z) z.AcompanhaEntrega = 0).WithMessage("O campo acompanhaEntrega deve ser igual a 0 - Não para o tipo de processo: 13 - Adiantamento de caixa de obra.")

            'valor #R-65010 # Para o tipo de processo 13 - Adiantamento de caixa de obra o campo ControlarEstoque deve ser igual a 0 - Não
            RuleFor(Function(c) c).Must(Function(z) z.ControlarEstoque = 0).WithMessage("O campo ControlarEstoque deve ser igual a 0 - Não para o tipo de  processo: 13 - Adiantamento de caixa de obra.")

            'valor #R-65010 # Para o tipo de processo 13 - Adiantamento de caixa de obra o campo DataPrevisaoEntrega não deve ser informado
            RuleFor(Function(c) c).Must(Function(z) Not IsDate(z.DataPrevisaoEntrega)).WithMessage("O campo dataPrevisaoEntrega não deve ser informado para o tipo de   processo: 13 - Adiantamento de caixa de obra.")


            'valor #R-65010 # Para o tipo de processo 13 - Adiantamento de caixa de obra o campo tipoItem deve ser diferente de 2 - Composições gerais 
            RuleFor(Function(c) c).Must(Function(z) Not z.TipoItem = 2).WithMessage("O campo tipoItem deve ser diferente de 2 - Composições gerais para o tipo de processo: 13 - Adiantamento de caixa de obra.")

            '#valor #R-79237 # Para o tipo de processo 13 - Adiantamento de caixa de obra o campo HistoricoLancContabilPago não deve ser informado
            RuleFor(Function(c) c).Must(Function(z) IsNothing(z.HistoricoLancContabilPago)).WithMessage("O campo HistoricoLancContabilPago não deve ser informado para o tipo de processo: 13 - Adiantamento de caixa de obra.")

        End Sub

        ''' <summary>
        ''' The delivery date rule for type 11 is registered separately in the constructor, not
        ''' here.
        ''' </summary>
        Private Sub ValidarCompraPatrimonio()

            'valor #R-95898 Para o tipo de processo 11 - Compra de patrimônio o campo acompanhaEntrega deve ser igual a 0 - Não 
            RuleFor(Function(c) c).Must(Function(z) z.AcompanhaEntrega = 0).WithMessage("O campo acompanhaEntrega deve ser igual a 0 - Não para o tipo de processo: 11 - Compra de patrimônio.")

            'valor #R-95898 Para o tipo de processo 11 - Compra de patrimônio o campo ControlarEstoque deve ser igual a 0 - Não
            RuleFor(Function(c) c).Must(Function(z) z.ControlarEstoque = 0).WithMessage("O campo ControlarEstoque deve ser igual a 0 - Não para o tipo de processo: 11 - Compra de patrimônio.")

            'valor #R-95898 Para o tipo de processo 11 - Compra de patrimônio o campo tipoItem deve ser diferente de 2 - Composições gerais
            RuleFor(Function(c) c).Must(Function(z) Not z.TipoItem = 2).WithMessage("O campo tipoItem deve ser diferente de 2 - Composições gerais para o tipo de processo: 11 - Compra de patrimônio.")

        End Sub

        ''' <summary>
        ''' Stock control and delivery tracking are mutually exclusive. Each side checks the other.
        ''' </summary>
        Private Sub ValidarCamposControleEstoqueSim()

            'Valor #R-65010 #valida campos com regras de negocio para o tipo de processo via controle estoque sim, o campo acompanha entrega deve possuir valor 0
            RuleFor(Function(x) x).Must(Function(w) w.AcompanhaEntrega = 0).WithMessage("Vai controlar estoque então o campo acompanhaEntrega deve ser igual a 0 - Não.")

        End Sub

        Private Sub ValidarCamposAcompanhaEntregaSim()

            'Valor #R-65010 #valida campos com regras de negocio para o tipo de processo via acompanha entrega sim, o campo controlar estoque deve possuir valor 0
            RuleFor(Function(x) x).Must(Function(w) w.ControlarEstoque = 0).WithMessage("Vai acompanhar entrega então o campo controlarEstoque deve ser igual a 0 - Não.")

        End Sub

        ''' <summary>
        ''' IsDate returns False for Nothing and True for any Date value. "Not IsDate" therefore
        ''' means DataPrevisaoEntrega must be Nothing.
        ''' </summary>
        Private Sub ValidarTipoItemComposicao()

            'Valor #R-85244 #valida campos com regras de negocio para a obrigatoriedade de informar o tipo de item como composição gerais, os campos acompanhaEntrega e controlarEstoque devem ser 0
            RuleFor(Function(x) x).Must(Function(w) w.ControlarEstoque = 0 And w.AcompanhaEntrega = 0).WithMessage("Para o tipo de processo 2 - Composições gerais então os campos controlarEstoque e acompanhaEntrega deve ser igual a 0 - Não.")

            'Valor #R-85244 #valida campos com regras de negocio para a obrigatoriedade de informar o tipo de item como composição gerais, os campos acompanhaEntrega e controlarEstoque devem ser 0
            'deve ser proibido informar qualquer DataPrevisaoEntrega
            RuleFor(Function(x) x).Must(Function(w) Not IsDate(w.DataPrevisaoEntrega)).WithMessage("O campo dataPrevisaoEntrega não deve ser informado para o tipo de processo 2 - Composições gerais")

        End Sub

        Private Sub ValidarObjetoDescontoVinculado()

            ' An empty collection fails NotEmpty. Each element is checked by
            ' ProcessoDescontoVinculadoRequestValidation.
            RuleFor(Function(c) c.DescontoVinculado).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de desconto vinculado não pode estar vazio.").When(Function(z) Not IsNothing(z.DescontoVinculado)).SetCollectionValidator(New ProcessoDescontoVinculadoRequestValidation())

        End Sub


        ''' <summary>
        ''' This is the type 11 counterpart of ExigirPreenchimentoCampoDataPrevisaoEntrega, with
        ''' messages naming the process type.
        ''' </summary>
        Private Function ValidarCampoDataPrevisaoEntregaFisico() As IRuleBuilderOptions(Of GravarProcessoRequest, Date?)

            ' StopOnFirstFailure makes a missing date report only the NotNull message.
            Return RuleFor(Function(c) c.DataPrevisaoEntrega).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo dataPrevisaoEntrega não pode estar vazia para o tipo de processo 11 - Compra de patrimônio.").NotEmpty.WithMessage("O campo dataPrevisaoEntrega não pode estar em branco o tipo de processo 11 - Compra de patrimônio.")

        End Function


        ''' <summary>
        ''' Fires only for type 1 with both flags at 0. The date must be Nothing.
        ''' </summary>
        Private Function ValidarCampoDataPrevisaoEntregaSimbolico() As IRuleBuilderOptions(Of GravarProcessoRequest, GravarProcessoRequest)

            Return RuleFor(Function(c) c).Must(Function(z) Not IsDate(z.DataPrevisaoEntrega)).WithMessage("O campo DataPrevisaoEntrega não deve ser informado quando o processo não acompanha entrega (AcompanhaEntrega = 0) e não controla estoque (ControlarEstoque = 0).")

        End Function

        ''' <summary>
        ''' Required whenever AcompanhaEntrega or ControlarEstoque is 1, for any process type.
        ''' </summary>
        Private Function ExigirPreenchimentoCampoDataPrevisaoEntrega() As IRuleBuilderOptions(Of GravarProcessoRequest, Date?)

            Return RuleFor(Function(c) c.DataPrevisaoEntrega).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo dataPrevisaoEntrega não pode estar vazia.").NotEmpty.WithMessage("O campo dataPrevisaoEntrega não pode estar em branco.")

        End Function

        ''' <summary>
        ''' For every type except 1, NumeroContrato must be exactly 0. The separate rule in the
        ''' constructor only ensures it is not negative for all types.
        ''' </summary>
        Private Function ControlarNumerodoContrato() As IRuleBuilderOptions(Of GravarProcessoRequest, GravarProcessoRequest)

            Return RuleFor(Function(c) c).Must(Function(z) z.NumeroContrato = 0).WithMessage("O campo numero do contrato só deve ser preenchido se o tipo do processo for 1 - Processo de Pagamento.")

        End Function

    End Class
End Namespace
