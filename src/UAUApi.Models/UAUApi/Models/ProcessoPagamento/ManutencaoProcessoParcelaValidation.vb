' Validates a ManutencaoProcessoParcela with FluentValidation rules that the constructor registers
' once. The parcel number is always checked. Every other property is checked only when it is not
' Nothing, so an omitted field passes and a supplied one must meet its length or range limit.
' Banco and Conta are linked so that supplying either one makes the other required.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ManutencaoProcessoParcelaValidation
        Inherits AbstractValidator(Of ManutencaoProcessoParcela)

        ''' <summary>
        ''' Each When condition is evaluated per object at validation time, not at construction.
        ''' Failures are reported in the order the rules are registered here.
        ''' </summary>
        Public Sub New()


            ' The number is the one property validated unconditionally. StopOnFirstFailure means a
            ' null number reports only the empty message and skips the range check. Short.MaxValue
            ' is concatenated into the text, so the message names the upper bound. For example, 0
            ' and 40000 both fail the range rule, while 1 passes.
            RuleFor(Function(x) x.Numero).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da parcela não pode estar vazio.").InclusiveBetween(1, Short.MaxValue).WithMessage("O número da parcela deve estar no intervalo entre 1 e " & Short.MaxValue)


            ' Wrapping the rule in When lets a null Prioridade pass untouched. A supplied value
            ' must lie in 0..3, where 0 is a valid "none" per the message, so 4 or -1 is rejected.
            Me.When(Function(x) Not IsNothing(x.Prioridade), Sub()
                                                              RuleFor(Function(c) c.Prioridade).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(0, 3).
                                                             WithMessage("A prioridade deve estar entre o intervalo de 0 a 3, sendo: 0-nenhuma, 1-baixa, 2-média, 3-alta")
                                                          End Sub)

            ' Same optional pattern with range 0..2. A supplied 3 fails, while Nothing skips the
            ' check entirely.
            Me.When(Function(x) Not IsNothing(x.Provisionado), Sub()
                                                                RuleFor(Function(c) c.Provisionado).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(0, 2).
                                                           WithMessage("A informação de provisionado deve estar entre o intervalo de 0 a 2, sendo: 0 - Não provisionado, 1 - Provisionado, 2 - Adiantamento")
                                                            End Sub)

            ' Length(2) demands exactly two characters, not at most two, so "A" and "ABC" are both
            ' rejected.
            Me.When(Function(x) Not IsNothing(x.FormaPagamento), Sub()
                                                                  RuleFor(Function(c) c.FormaPagamento).Cascade(CascadeMode.StopOnFirstFailure).
                                                         Length(2).WithMessage("As formas de pagamento deve ter 2 caracteres.")
                                                              End Sub)

            ' Same exact two-character rule as FormaPagamento, applied only when TipoPagamento is
            ' supplied.
            Me.When(Function(x) Not IsNothing(x.TipoPagamento), Sub()
                                                                 RuleFor(Function(c) c.TipoPagamento).Cascade(CascadeMode.StopOnFirstFailure).
                                                         Length(2).WithMessage("O tipo de pagamento informado deve ter 2 caracteres.")
                                                             End Sub)

            Me.When(Function(x) Not IsNothing(x.Nominal), Sub()
                                                           ' NotEmpty inside When makes a supplied but blank
                                                           ' value an error, while leaving Nominal out is
                                                           ' accepted. Because the chain stops on first
                                                           ' failure, a blank value never reaches the
                                                           ' 50-character check.
                                                           RuleFor(Function(c) c.Nominal).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O nominal da parcela não pode ser vazio").
                                                      MaximumLength(50).WithMessage("O nominal do processo deve ter no máximo 50 caracteres.")
                                                       End Sub)

            Me.When(Function(x) Not IsNothing(x.CodigoDeBarras), Sub()
                                                                  ' Only a maximum length is enforced here, with no
                                                                  ' NotEmpty, so a supplied blank barcode passes.
                                                                  RuleFor(Function(c) c.CodigoDeBarras).Cascade(CascadeMode.StopOnFirstFailure).
                                                         MaximumLength(48).WithMessage("O código de barras deve posssuir no máximo 48 caracteres.")
                                                              End Sub)

            Me.When(Function(x) Not IsNothing(x.ObraFiscal), Sub()
                                                              ' A supplied fiscal work code must be non-blank and
                                                              ' at most 5 characters. Six characters fail only the
                                                              ' length message.
                                                              RuleFor(Function(c) c.ObraFiscal).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da obra fiscal não pode estar vazio.").
                                                         MaximumLength(5).WithMessage("O código da obra fiscal deve possuir no máximo 5 caracteres.")
                                                          End Sub)

            ' Accounting history is capped at 500 characters. It has no emptiness rule, so blank
            ' text is accepted.
            Me.When(Function(x) Not IsNothing(x.HistoricoLancContabil), Sub()
                                                                         RuleFor(Function(c) c.HistoricoLancContabil).Cascade(CascadeMode.StopOnFirstFailure).
                                                            MaximumLength(500).WithMessage("O texto do histórico contábil deve possuir no máximo 500 caracteres.")
                                                                     End Sub)

            ' Same 500-character cap as HistoricoLancContabil, checked independently.
            Me.When(Function(x) Not IsNothing(x.HistoricoLancContabilPago), Sub()
                                                                             RuleFor(Function(c) c.HistoricoLancContabilPago).Cascade(CascadeMode.StopOnFirstFailure).
                                                         MaximumLength(500).WithMessage("O texto do histórico contábil pago deve possuir no máximo 500 caracteres.")
                                                                         End Sub)

            ' Category code is capped at 5 characters with no emptiness rule.
            Me.When(Function(x) Not IsNothing(x.CategoriaMovFinanceira), Sub()
                                                                          RuleFor(Function(c) c.CategoriaMovFinanceira).Cascade(CascadeMode.StopOnFirstFailure).
                                                        MaximumLength(5).WithMessage("O código da categoria de movimentação financeira deve possuir no máximo 5 caracteres.")

                                                                      End Sub)

            ' A supplied bank code must pass NotEmpty and then fall in 1..9999. For example, 10000
            ' fails the range, while 1 and 9999 pass.
            Me.When(Function(x) Not IsNothing(x.Banco), Sub()
                                                         RuleFor(Function(c) c.Banco).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do banco não pode ser vazio.").
                                                     InclusiveBetween(1, 9999).WithMessage("O número do banco deve ser maior que 0 e possuir no máximo 4 caracteres.")
                                                     End Sub)

            ' This rule targets the whole object rather than a property, so it can read Conta.
            ' When Banco is given and Conta is Nothing, the "conta não pode estar vazia" error is
            ' raised.
            Me.When(Function(x) Not IsNothing(x.Banco), Sub()
                                                         RuleFor(Function(c) c).Must(Function(z) Not IsNothing(z.Conta)).WithMessage("A conta não pode estar vazia.")
                                                     End Sub)

            ' A supplied account must be non-blank and at most 20 characters. Its presence also
            ' triggers the reverse link on the next rule.
            Me.When(Function(x) Not IsNothing(x.Conta), Sub()
                                                         RuleFor(Function(c) c.Conta).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O conta bancária não pode ser vazia").
                                                      MaximumLength(20).WithMessage("A conta bancária deve possuir no máximo 20 caracteres.")
                                                     End Sub)

            ' This mirrors the Banco-to-Conta rule. Together the two rules accept both fields or
            ' neither, and they reject a Conta sent without a Banco.
            Me.When(Function(x) Not IsNothing(x.Conta), Sub()
                                                         RuleFor(Function(c) c).Must(Function(z) Not IsNothing(z.Banco)).WithMessage("O banco não pode estar vazio.")
                                                     End Sub)

            ' A supplied agreement code must be non-blank and at most 25 characters.
            Me.When(Function(x) Not IsNothing(x.Convenio), Sub()
                                                            RuleFor(Function(c) c.Convenio).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O convênio da conta não pode ser vazio").
                                                     MaximumLength(25).WithMessage("O convênio deve ter no máximo 25 caracteres.")
                                                         End Sub)

            ' The adjustment index code is capped at 5 characters, with no emptiness check.
            Me.When(Function(x) Not IsNothing(x.IndiceReajuste), Sub()
                                                                  RuleFor(Function(c) c.IndiceReajuste).Cascade(CascadeMode.StopOnFirstFailure).
                                                         MaximumLength(5).WithMessage("O indice de reajuste deve ter no máximo de 5 caracteres.")
                                                              End Sub)

            ' Delivery remarks are capped at 400 characters, and blank text is allowed.
            Me.When(Function(x) Not IsNothing(x.ObservacaoEntrega), Sub()
                                                                     RuleFor(Function(c) c.ObservacaoEntrega).Cascade(CascadeMode.StopOnFirstFailure).
                                                        MaximumLength(400).WithMessage("O texto da observação de entrega deve possuir no máximo 400 caracteres.")
                                                                 End Sub)

            ' Payment remarks share the same 400-character cap, checked independently of delivery
            ' remarks.
            Me.When(Function(x) Not IsNothing(x.ObservacaoPagamento), Sub()
                                                                       RuleFor(Function(c) c.ObservacaoPagamento).Cascade(CascadeMode.StopOnFirstFailure).
                                                         MaximumLength(400).WithMessage("O texto da observação de pagamento deve possuir no máximo 400 caracteres.")
                                                                   End Sub)

            ' The Pix copy-and-paste payload is capped at 256 characters. Only length is checked,
            ' not content.
            Me.When(Function(x) Not IsNothing(x.PixCopiaCola), Sub()
                                                                RuleFor(Function(c) c.PixCopiaCola).Cascade(CascadeMode.StopOnFirstFailure).
                                                         MaximumLength(256).WithMessage("O Pix copia e cola deve posssuir no máximo 256 caracteres.")
                                                            End Sub)


        End Sub

    End Class

End Namespace
