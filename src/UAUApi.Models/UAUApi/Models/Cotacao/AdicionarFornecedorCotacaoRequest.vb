' Defines the request for adding a supplier to a quote and a FluentValidation validator for it. A
' quote is identified either by empresa plus numeroCotacao (a specific quote) or by
' numeroCotacaoGeral alone (a general quote), and the supplier by codFornecedor or by a CPF/CNPJ.
' Each When block registers its rules only for requests matching its condition, and Unless clauses
' stop a rule where the other identification mode is in use.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class AdicionarFornecedorCotacaoRequest
        Inherits BaseRequest

        ''' <summary>
        ''' Paired with empresa; neither may be non-zero when numeroCotacaoGeral is positive.
        ''' </summary>
        Public Property numeroCotacao As Integer?
        Public Property empresa As Integer?
        Public Property numeroCotacaoGeral As Integer?
        ''' <summary>
        ''' Digits only; 11 or 14 characters unless a non-zero codFornecedor is also given.
        ''' </summary>
        Public Property CNPJFornecedor As String
        Public Property codFornecedor As Integer?
    End Class

    ''' <summary>
    ''' Errors attach to the property named in each RuleFor, so a missing supplier is reported under
    ''' codFornecedor even when the CPF/CNPJ was the intended field.
    ''' </summary>
    Public Class AdicionarFornecedorCotacaoRequestValidation
        Inherits AbstractValidator(Of AdicionarFornecedorCotacaoRequest)

        Public Sub New()

            ' Or and And evaluate both sides, so when codFornecedor is Nothing the comparison with
            ' 0 yields Nothing, but IsNothing is True and the Or still gives True. NotEmpty fails
            ' for both Nothing and 0, so this rule always reports an error once its condition
            ' holds.
            [When](Function(c) (IsNothing(c.codFornecedor) Or c.codFornecedor = 0) And (IsNothing(c.CNPJFornecedor) Or c.CNPJFornecedor = "0"), Sub()
                                                                                                                                                    RuleFor(Function(c) c.codFornecedor).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("Ao menos o CPF/CNPJ ou código do fornecedor devem ser informados.")
                                                                                                                                                End Sub)

            ' Checks the code's sign only when no CPF/CNPJ accompanies it.
            [When](Function(c) Not IsNothing(c.codFornecedor) AndAlso IsNothing(c.CNPJFornecedor), Sub()
                                                                                                      RuleFor(Function(c) c.codFornecedor).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O código do fornecedor deve ser numérico e maior que zero.")
                                                                                                  End Sub)

            ' With StopOnFirstFailure only the first failing check is reported. With no
            ' codFornecedor, "12345" passes the digit check and fails the length check. With
            ' codFornecedor = 10, only the digit check applies.
            [When](Function(c) Not IsNothing(c.CNPJFornecedor), Sub()
                                                                  RuleFor(Function(c) c.CNPJFornecedor) _
                                                                  .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                  .Must(Function(w) w.ToString().All(Function(c) Char.IsNumber(c))).WithMessage("O CPF/CNPJ deve ser numérico.") _
                                                                  .GreaterThan(0).WithMessage("O CPF/CNPJ deve ser numérico e maior que zero.").Unless(Function(x) Not IsNothing(x.codFornecedor) AndAlso x.codFornecedor <> 0) _
                                                                  .Must(Function(w) {11, 14}.Contains(w.ToString().Length)).WithMessage("O CPF/CNPJ deve possuir 11 ou 14 caracteres.").Unless(Function(x) Not IsNothing(x.codFornecedor) AndAlso x.codFornecedor <> 0)
                                                              End Sub)

            ' Together with the rule at 43, this requires a positive numeroCotacao unless a
            ' positive numeroCotacaoGeral identifies the quote instead.
            [When](Function(c) IsNothing(c.numeroCotacao), Sub()

                                                             RuleFor(Function(c) c.numeroCotacao).Cascade(CascadeMode.StopOnFirstFailure) _
                                                                .NotEmpty().WithMessage("O número da cotação deve ser informado.").Unless(Function(w) Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral > 0)

                                                         End Sub)

            [When](Function(c) Not IsNothing(c.numeroCotacao), Sub()

                                                                 RuleFor(Function(c) c.numeroCotacao).Cascade(CascadeMode.StopOnFirstFailure) _
                                                         .GreaterThan(0).WithMessage("O número da cotação deve ser numérico e maior que zero.").Unless(Function(w) Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral > 0)

                                                             End Sub)

            ' And and AndAlso share one precedence level and group left to right, so the Unless
            ' holds only when empresa > 0 and numeroCotacao > 0. For example, empresa = 1 and
            ' numeroCotacao = 5 exempt a missing numeroCotacaoGeral.
            [When](Function(c) IsNothing(c.numeroCotacaoGeral), Sub()

                                                                  RuleFor(Function(c) c.numeroCotacaoGeral) _
                                                                      .NotEmpty().WithMessage("O número da cotação geral deve ser informado quando não forem informados a empresa e código da cotação específica") _
                                                                      .Unless(Function(w) (Not IsNothing(w.empresa) AndAlso w.empresa > 0) And Not IsNothing(w.numeroCotacao) AndAlso w.numeroCotacao > 0)

                                                              End Sub)

            ' The same exemption as the rule at 50, applied to a non-positive numeroCotacaoGeral.
            [When](Function(c) Not IsNothing(c.numeroCotacaoGeral), Sub()

                                                                      RuleFor(Function(c) c.numeroCotacaoGeral) _
                                                              .GreaterThan(0).WithMessage("O número da cotação geral deve ser numérico e maior que zero, quando não forem informados a empresa e código da cotação específica.") _
                                                              .Unless(Function(w) (Not IsNothing(w.empresa) AndAlso w.empresa > 0) And Not IsNothing(w.numeroCotacao) AndAlso w.numeroCotacao > 0)

                                                                  End Sub)

            ' Prevents mixing modes. With numeroCotacaoGeral = 7 and empresa = 1, this fails; with
            ' empresa = 0 it passes.
            [When](Function(c) Not IsNothing(c.numeroCotacaoGeral) AndAlso c.numeroCotacaoGeral > 0, Sub()

                                                                                                       RuleFor(Function(c) c.empresa) _
                                                        .Must(Function(w) IsNothing(w) Or w = 0) _
                                                        .WithMessage("O código da empresa não pode ser informado quando o número da cotação geral for informado.")

                                                                                                   End Sub)

            ' The counterpart of the rule at 66, applied to numeroCotacao.
            [When](Function(c) Not IsNothing(c.numeroCotacaoGeral) AndAlso c.numeroCotacaoGeral > 0, Sub()

                                                                                                       RuleFor(Function(c) c.numeroCotacao) _
                                                        .Must(Function(w) IsNothing(w) Or w = 0) _
                                                        .WithMessage("O código da cotação específica não deve ser informado quando for informado o código da cotação geral.")

                                                                                                   End Sub)

            ' Here the exemption is any non-zero numeroCotacaoGeral, including a negative one;
            ' that value then fails its own rule at 58.
            [When](Function(c) IsNothing(c.empresa), Sub()

                                                       RuleFor(Function(c) c.empresa) _
                                                        .NotEmpty().WithMessage("O código da empresa deve ser informado, quando o número da cotação geral não tiver sido informado.") _
                                                        .Unless(Function(w) Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral <> 0)

                                                   End Sub)

            ' A negative empresa fails unless numeroCotacaoGeral is non-zero, in which case the
            ' rule at 66 still rejects it when numeroCotacaoGeral is positive.
            [When](Function(c) Not IsNothing(c.empresa), Sub()

                                                           RuleFor(Function(c) c.empresa) _
                                                .GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero, quando o número da cotação geral não tiver sido informado.") _
                                                .Unless(Function(w) Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral <> 0)

                                                       End Sub)

        End Sub
    End Class
End Namespace
