' Checks a propostaCliente: the client number must be above zero, the holder type must be 0, 1 or
' 2, emiteBoleto must not be null, and a positive porcTitular is required only for holder type 0.
' Each rule stops at its first failure, so a property gives at most one message.
Imports FluentValidation
Imports UAUApi.Models.Proposta

Namespace UAUApi.Models.Proposta
Public Class PropostaClienteRequestValidation
    Inherits AbstractValidator(Of propostaCliente)

    Sub New()
        RuleFor(Function(x) x.numCliente).Cascade(CascadeMode.Stop).NotNull().WithMessage("O número do cliente/prospect não pode estar vazio.").GreaterThan(0).WithMessage("O número do cliente/prospect deve ser maior que 0.")
        RuleFor(Function(x) x.tipocliente).Cascade(CascadeMode.Stop).NotNull().WithMessage("O tipo do titular não pode estar vazio.").Must(Function(c) c = 0 Or c = 1 Or c = 2).WithMessage("O tipo do titular boleto deve ser: 0 - Titular, 1 - Cliente(Não titular) ou 2 - Avalista")

        ' For tipocliente 1 or 2, porcTitular is not checked at all, so a null or 0 percentage
        ' passes.
        [When](Function(x) x.tipocliente = 0, Sub()
                                                RuleFor(Function(x) x.porcTitular).Cascade(CascadeMode.Stop).NotNull().WithMessage("O percentual do cliente no contrato não pode estar vazio.").GreaterThan(0).WithMessage("O percentual do cliente no contrato deve ser maior que 0.")

                                            End Sub)
        RuleFor(Function(x) x.emiteBoleto).Cascade(CascadeMode.Stop).NotNull().WithMessage("A opção emite boleto não pode estar vazio.")


    End Sub

End Class
End Namespace
