' Validates one ParcelaGeradasDeducao with FluentValidation, registering every rule in the
' constructor so that one later Validate call checks them together. Each property gets a pair of
' conditional blocks: one reports the value as not informed when it is Nothing, the other checks
' its range or length when it is present. Because the two conditions of a pair are opposites
' tested on the same object, a property yields at most one of its two messages.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
Public Class ParcelaGeradasDeducaoRequestValidation
    Inherits FluentValidation.AbstractValidator(Of ParcelaGeradasDeducao)
    Sub New()
        ' The Sub passed to When registers rules that run only for objects where the condition
        ' returns True; this block and the four after it cover absence only.
        MyBase.When(Function(c) IsNothing(c.numeroParcela), Sub()
                                                                RuleFor(Of Integer)(Function(c) c.numeroParcela).NotEmpty.WithMessage("O numero da parcela deve ser informado.")
                                                            End Sub)
        MyBase.When(Function(c) IsNothing(c.valorParcela), Sub()
                                                               RuleFor(Of Double)(Function(c) c.valorParcela).NotEmpty.WithMessage("O valor total das parcelas do grupo deve ser informado.")
                                                           End Sub)
        ' tipoParcela is read as a String, so Nothing reaches this block while an empty string
        ' does not.
        MyBase.When(Function(c) IsNothing(c.tipoParcela), Sub()
                                                              RuleFor(Of String)(Function(c) c.tipoParcela).NotEmpty.WithMessage("O tipo da parcela deve ser informado.")
                                                          End Sub)
        MyBase.When(Function(c) IsNothing(c.quantidadeParcela), Sub()
                                                                    RuleFor(Of Integer)(Function(c) c.quantidadeParcela).NotEmpty.WithMessage("A quantidade de parcelas do grupo deve ser informada.")
                                                                End Sub)
        MyBase.When(Function(c) IsNothing(c.grupoParcela), Sub()
                                                               RuleFor(Of Integer)(Function(c) c.grupoParcela).NotEmpty.WithMessage("O grupo da parcela deve ser informado.")
                                                           End Sub)
        ' tipoValor is an Integer and is never Nothing, so it has only this value rule, which
        ' accepts only 0 or 1.
        MyBase.When(Function(c) Not IsNothing(c.tipoValor), Sub()
                                                               ' InclusiveBetween includes both ends: 0 and 1 pass,
                                                               ' while -1 or 2 fail with this message, which names
                                                               ' 0 as percentage and 1 as fixed.
                                                               RuleFor(Of Integer)(Function(c) c.tipoValor).InclusiveBetween(0, 1).WithMessage("O tipo de valor da parcela deve ser informado (0 - Percentual, 1 - Fixo).")
                                                               End Sub)

        ' From here each present value gets its range or length rule, paired by property with the
        ' absence blocks above.
        MyBase.When(Function(c) Not IsNothing(c.numeroParcela), Sub()
                                                                    ' GreaterThan is strict: 0 fails, 1 passes, and any
                                                                    ' negative number fails with this same message.
                                                                    RuleFor(Of Integer)(Function(c) c.numeroParcela).GreaterThan(0).WithMessage("O numero da parcela deve ser numero e maior que zero.")
                                                                End Sub)
        MyBase.When(Function(c) Not IsNothing(c.valorParcela), Sub()
                                                                   ' The value is compared as a Double, so 0.0 fails
                                                                   ' and 0.01 passes.
                                                                   RuleFor(Of Double)(Function(c) c.valorParcela).GreaterThan(0).WithMessage("O valor total das parcelas do grupo deve ser numerico e maior que zero.")
                                                               End Sub)
        ' An empty string is not Nothing, so it lands here and passes MaximumLength(3), never
        ' meeting the NotEmpty rule above.
        MyBase.When(Function(c) Not IsNothing(c.tipoParcela), Sub()
                                                                  ' Length counts characters: "ABC" (3) passes, "ABCD"
                                                                  ' (4) fails.
                                                                  RuleFor(Of String)(Function(c) c.tipoParcela).MaximumLength(3).WithMessage("O tipo da parcela deve possuir no máximo 3 caracteres.")
                                                              End Sub)
        MyBase.When(Function(c) Not IsNothing(c.quantidadeParcela), Sub()
                                                                        ' A quantity of 0 fails and 1 passes.
                                                                        RuleFor(Of Integer)(Function(c) c.quantidadeParcela).GreaterThan(0).WithMessage("A quantidade de parcelas do grupo deve ser numerico e maior que zero.")
                                                                    End Sub)
        MyBase.When(Function(c) Not IsNothing(c.grupoParcela), Sub()
                                                                   ' A group number of 0 fails and 1 passes.
                                                                   RuleFor(Of Integer)(Function(c) c.grupoParcela).GreaterThan(0).WithMessage("O grupo da parcela deve ser numerico e maior que zero.")
                                                               End Sub)

    End Sub
End Class
End Namespace
