' Validates a GravarPropostaRequest deserialized from JSON by declaring FluentValidation rules in
' the constructor, one per section of the request. The main proposta object is required and
' checked by its own nested validator. Most list sections are optional: a missing list is skipped,
' an empty list fails NotEmpty, and each item is handed to a per-item validator. Several rules
' read values from proposta: the parcel validators receive its jurosAnual, propostaShopping
' depends on its tipoContrato, and the final range rules check its Rec fields.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
    ''' <summary>
    ''' Esta classe representa a validação que será executada para as informações enviadas via JSON.
    ''' </summary>
    Public Class GravarPropostaRequestValidation
        Inherits AbstractValidator(Of GravarPropostaRequest)
        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Public Sub New()
            ' StopOnFirstFailure means a null or empty proposta yields only the "obrigatório"
            ' message, and PropostaRequestValidation runs only once that check passes.
            Call RuleFor(Function(x) x.proposta).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de proposta é obrigatório.").SetValidator(New PropostaRequestValidation)
            ' When applies to the whole chain, so a null list skips the rule and an empty list
            ' fails NotEmpty. The factory overload builds a fresh item validator for each element,
            ' passing the parent proposta's jurosAnual so every parcel is checked against the same
            ' annual rate.
            Call RuleFor(Function(x) x.propostaParamModeloParcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaParamModeloParcelas é obrigatório.").When(Function(z) Not IsNothing(z.propostaParamModeloParcelas)).SetCollectionValidator(Function(z) New PropostaParamModeloParcelasRequestValidation(z.proposta.jurosAnual))
            ' Same pattern as the model parcels rule: null is skipped, empty fails, and each
            ' item's validator is created with proposta.jurosAnual.
            Call RuleFor(Function(x) x.propostaParamParcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaParamParcarcelas é obrigatório.").When(Function(z) Not IsNothing(z.propostaParamParcelas)).SetCollectionValidator(Function(y) New PropostaParamParcarcelasRequestValidation(y.proposta.jurosAnual))


            ' The outer Me.When defines the commission rule only when the list is present, so null
            ' passes silently while an empty list fails NotEmpty. Each comissaoProposta item goes
            ' to PropostaComissaoRequestValidation.
            Me.When(Function(x) Not IsNothing(x.propostaComissao), Sub()
                                                                       RuleFor(Function(c) c.propostaComissao).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaComissao não pode estar vazio.").
              When(Function(z) Not IsNothing(z.propostaComissao)).SetCollectionValidator(Of comissaoProposta)(New PropostaComissaoRequestValidation)
                                                                   End Sub)

            ' Parcelled commissions follow the same optional-list pattern, with each
            ' ComissaoParcelamento item checked by PropostaComissaoParcRequestValidation.
            Me.When(Function(x) Not IsNothing(x.propostaComissaoParc), Sub()
                                                                           RuleFor(Function(c) c.propostaComissaoParc).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaComissaoParc não pode estar vazio.").
        When(Function(z) Not IsNothing(z.propostaComissaoParc)).SetCollectionValidator(Of ComissaoParcelamento)(New PropostaComissaoParcRequestValidation)
                                                                       End Sub)


            ' Although the message says the list is required, the When condition lets a null
            ' propostaItens pass. Only a present but empty list produces this message.
            Call RuleFor(Function(x) x.propostaItens).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaItens é obrigatório.").
            When(Function(z) Not IsNothing(z.propostaItens)).SetCollectionValidator(Of itensProposta)(New PropostaItensRequestValidation)
            ' Clients use the same null-skips, empty-fails rule, with each propostaCliente item
            ' checked by PropostaClienteRequestValidation.
            Call RuleFor(Function(x) x.propostaCliente).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaCliente é obrigatório.").
                        When(Function(z) Not IsNothing(z.propostaCliente)).SetCollectionValidator(Of propostaCliente)(New PropostaClienteRequestValidation)

            ' For a present list, the rule holds no inner When, and the outer Me.When alone keeps
            ' a null list from being checked.
            Me.When(Function(x) Not IsNothing(x.propostaPlanoIndex), Sub()
                                                                         RuleFor(Function(c) c.propostaPlanoIndex).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaPlanoIndex não pode estar vazio.").
        SetCollectionValidator(Of propostaPlanoIndex)(New PropostaPlanoIndexRequestValidation)
                                                                     End Sub)

            Me.When(Function(x) Not IsNothing(x.propostaSeguro), Sub()
                                                                     RuleFor(Function(c) c.propostaSeguro).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaSeguro não pode estar vazio.").
        SetCollectionValidator(Of propostaSeguro)(New PropostaSeguroRequestValidation)
                                                                 End Sub)
            ' propostaCustasRetencao is validated as a single object through SetValidator, unlike
            ' the neighbouring sections, which are validated item by item.
            Me.When(Function(x) Not IsNothing(x.propostaCustasRetencao), Sub()
                                                                             RuleFor(Function(c) c.propostaCustasRetencao).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaCustasRetencao não pode estar vazio.").
        SetValidator(New PropostaCustasRetencaoRequestValidation)
                                                                         End Sub)
            ' Per-parcel retention costs are an optional list, and each PropostaCustasRetencaoParc
            ' item is checked by its own validator.
            Me.When(Function(x) Not IsNothing(x.propostaCustasRetencaoParcela), Sub()
                                                                                    RuleFor(Function(c) c.propostaCustasRetencaoParcela).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaCustasRetencaoParcela não pode estar vazio.").
SetCollectionValidator(Of PropostaCustasRetencaoParc)(New PropostaCustasRetencaoParcelaRequestValidation)
                                                                                End Sub)
            Me.When(Function(x) Not IsNothing(x.propostaCap), Sub()
                                                                  RuleFor(Function(c) c.propostaCap).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaCap não pode estar vazio.").
            SetCollectionValidator(Of capProposta)(New PropostaCapRequestValidation)
                                                              End Sub)

            ' The null check on proposta comes first so the tipoContrato comparison is evaluated
            ' only for a present proposta. When tipoContrato is 5, propostaShopping becomes
            ' mandatory and is then checked by PropostaShoppingRequestValidation.
            Me.When(Function(x) Not IsNothing(x.proposta) AndAlso x.proposta.tipoContrato = 5, Sub()
                                                                                                  RuleFor(Function(c) c.propostaShopping).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O objeto de propostaShopping é obrigatório para vendas do tipo 5 - Aluguel shopping.").
            SetValidator(New PropostaShoppingRequestValidation)
                                                                                              End Sub)

            ' The two checks run in order and stop at the first failure. For example, a value of 0
            ' passes GreaterThanOrEqualTo but fails InclusiveBetween, so the reported message is
            ' the one for the range 1 to 5.
            Call RuleFor(Function(x) x.proposta.TipoContratoRec).Cascade(CascadeMode.StopOnFirstFailure).
            GreaterThanOrEqualTo(CByte(0)).WithMessage("O valor do campo Tipo do Contrato deve ser maior ou igual a 0.").
            InclusiveBetween(CByte(1), CByte(5)).WithMessage("O valor do campo Tipo do Contrato deve estar entre 1 e 5.")
            ' Same two-step check for the amortization method, whose accepted range is 1 to 3.
            Call RuleFor(Function(x) x.proposta.MetodoAmortizacaoRec).Cascade(CascadeMode.StopOnFirstFailure).
GreaterThanOrEqualTo(CByte(0)).WithMessage("O valor do campo Método de Amortização deve ser maior ou igual a 0.").
            InclusiveBetween(CByte(1), CByte(3)).WithMessage("O valor do campo Método de Amortização deve estar entre 1 e 3.")

            ' The pre-construction price index must be between 1 and 6, and 0 is rejected by the
            ' range step.
            Call RuleFor(Function(x) x.proposta.IndicePrecoPreObraRec).Cascade(CascadeMode.StopOnFirstFailure).
GreaterThanOrEqualTo(CByte(0)).WithMessage("O valor do campo Índice Preço Pré Obra deve ser maior ou igual a 0.").
            InclusiveBetween(CByte(1), CByte(6)).WithMessage("O valor do campo Índice Preço Pré Obra  deve estar entre 1 e 6.")
            ' The post-construction price index uses the same 1 to 6 range as the pre-construction
            ' one.
            Call RuleFor(Function(x) x.proposta.IndicePrecoPosObraRec).Cascade(CascadeMode.StopOnFirstFailure).
GreaterThanOrEqualTo(CByte(0)).WithMessage("O valor do campo Índice Preço Pós Obra  deve ser maior ou igual a 0.").
            InclusiveBetween(CByte(1), CByte(6)).WithMessage("O valor do campo Índice Preço Pós Obra  deve estar entre 1 e 6.")
            ' Interest application accepts only 1 or 2.
            Call RuleFor(Function(x) x.proposta.AplicacaoJurosRec).Cascade(CascadeMode.StopOnFirstFailure).
GreaterThanOrEqualTo(CByte(0)).WithMessage("O valor do campo Aplicação do juros deve ser maior ou igual a 0.").
            InclusiveBetween(CByte(1), CByte(2)).WithMessage("O valor do campo Aplicação do juros deve estar entre 1 e 2.")

            ' The annual interest percentage is compared as a Double, and both bounds are
            ' inclusive. For example, 12.5 and 100 pass, while 100.5 fails the range step and
            ' reports the 0 to 100 message.
            Call RuleFor(Function(x) x.proposta.JurosAnualPercentualRec).Cascade(CascadeMode.StopOnFirstFailure).
            GreaterThanOrEqualTo(CDbl(0)).WithMessage("O valor do campo  deve ser maior ou igual a 0.").
            InclusiveBetween(CDbl(0), CDbl(100)).WithMessage("O valor do campo Juros anual percentual deve estar entre 0 e 100.")
        End Sub
    End Class
End Namespace
