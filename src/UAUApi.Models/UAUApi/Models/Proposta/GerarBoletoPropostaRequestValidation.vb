' Checks a boleto-generation request for a proposal before it is acted on. All rules are
' registered once in the constructor and run by FluentValidation when the request is validated.
' Each item in the parcel list goes to ParcelasRequestValidation. Rules for a partial boleto value
' depend on the reajustar, agruparparcelas and antecipar flags. The billing form must be boleto or
' carnê.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
    Public Class GerarBoletoPropostaRequestValidation
        Inherits AbstractValidator(Of GerarBoletoRequest)

        Public Sub New()

            ' Each element of a non-null parcelas list is checked by ParcelasRequestValidation.
            RuleFor(Function(x) x.parcelas).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de parcelas é obrigatório.").When(Function(z) Not IsNothing(z.parcelas)).SetCollectionValidator(New ParcelasRequestValidation())
            RuleFor(Function(x) x.PadraoCobranca).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O padrão de cobranca deve ser maior que 0.")
            RuleFor(Function(x) x.datacalculo).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de cálculo não pode estar vazio.").NotEmpty().WithMessage("A data de cálculo não pode estar em branco.")

            ' Partial-value checks, run when ValorBoleto is numeric. The first check passes when
            ' ValorBoleto is 0, or when it is at least 0.01 with reajustar on; 50 with reajustar
            ' off fails. The DateDiff check counts days from datacalculo to today, so yesterday
            ' gives 1 and fails. The last two checks apply when ValorBoleto is positive and there
            ' is more than one parcel. With StopOnFirstFailure, only the first failing message is
            ' reported.
            Me.When(Function(x) IsNumeric(x.ValorBoleto), Sub()
                                                           RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(z) (z.ValorBoleto = 0) OrElse (z.ValorBoleto >= 0.01 AndAlso z.reajustar)).WithMessage("Só é possível gerar boleto parcial quando a opção de reajustar parcelas está como true.").Must(Function(z) DateDiff(DateInterval.Day, z.datacalculo.Date, Now.Date) <= 0).WithMessage("Só é possível gerar boleto parcial com data de cálculo maior ou igual à hoje.").Must(Function(z) (z.ValorBoleto >= 0.01 AndAlso z.agruparparcelas)).When(Function(e) e.ValorBoleto > 0 AndAlso e.parcelas IsNot Nothing AndAlso e.parcelas.Count > 1).WithMessage("Não é possível gerar boleto parcial para mais de uma parcela quando a opção de agrupar parcelas não está marcada.").Must(Function(z) (z.ValorBoleto >= 0.01 AndAlso z.antecipar)).When(Function(a) a.ValorBoleto > 0 AndAlso a.parcelas IsNot Nothing AndAlso a.parcelas.Count > 1).WithMessage("Não é possível gerar boleto parcial para mais de uma parcela quando a opção de antecipação não está marcada.")
                                                       End Sub)

            ' The whole request is passed so that the helper can read formacobranca.
            RuleFor(Function(x) x).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(tipo) ValidaTipoCobrancaBancaria(tipo.formacobranca)).WithMessage("O tipo de arquivo cobrança é inválidos.")

        End Sub

        ''' <summary>
        ''' Only the Boleto and Carne values of TipoCobrancaBancaria pass; any other value fails.
        ''' </summary>
        Private Function ValidaTipoCobrancaBancaria(opcao As TipoCobrancaBancaria) As Boolean
            If opcao = TipoCobrancaBancaria.Boleto Or opcao = TipoCobrancaBancaria.Carne Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
