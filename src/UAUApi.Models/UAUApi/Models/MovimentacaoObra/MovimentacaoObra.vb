' Defines a movement entry and the FluentValidation rules for a request that carries a list of
' them. MovimentacaoObraRequestValidation first requires the list to be non-empty and then runs
' ListaMovimentacaoObraValidation on every element. Each failed rule reports the Portuguese
' message attached to it.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.MovimentacaoObra



    Public Class MovimentacaoObraRequestValidation
        Inherits AbstractValidator(Of MovimentacaoObraRequest)
        Sub New()


            ' StopOnFirstFailure means an empty list yields only the NotEmpty message, and the
            ' per-element validator is skipped.
            RuleFor(Function(c) c.ListaMovimentacaoObra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("Deve ser informado pelo menos uma movimentação para o lançamento.").SetCollectionValidator(Of EntidadeMovimentacaoObra)(New ListaMovimentacaoObraValidation)

        End Sub
    End Class

    Public Class ListaMovimentacaoObraValidation
        Inherits AbstractValidator(Of EntidadeMovimentacaoObra)

        Sub New()
            ' The upper bound equals Short.MaxValue, so only zero or negative codes can fail, for
            ' example 0 or -5. The same holds for CodEmpresaRateio below.
            RuleFor(Function(c) c.CodEmpresaLotacao).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(CShort(1), CShort(32767)).WithMessage("O código da empresa de lotação deve estar entre 1 e 32767.")

            ' Length is checked only when Matricula is present: a 31-character value fails, but
            ' Nothing skips the rule.
            [When](Function(c) IsNothing(c.Matricula) = False, Sub()
                                                                RuleFor(Function(c) c.Matricula).MaximumLength(30).WithMessage("O código da matrícula deve possuir no máximo 30 caracteres.")
                                                            End Sub)

            ' CodigoRubrica is a Short, so it is never Nothing and the range check runs for every
            ' element, where 0 fails.
            [When](Function(c) IsNothing(c.CodigoRubrica) = False, Sub()
                                                                     RuleFor(Function(c) c.CodigoRubrica).InclusiveBetween(CShort(1), CShort(32767)).WithMessage("O código da rubrica deve estar entre 1 e 32767.")
                                                                 End Sub)

            ' MesFolha is a DateTime value, so NotNull always passes. NotEmpty fails only for the
            ' default DateTime, which is what the property holds when never assigned.
            [When](Function(c) IsNothing(c.MesFolha) = False, Sub()
                                                                RuleFor(Function(c) c.MesFolha).NotNull().WithMessage("Mês folha não informado ou com formato inválido.").NotEmpty.WithMessage("Mês folha não informado ou com formato inválido.")
                                                            End Sub)


            RuleFor(Function(c) c.CodEmpresaRateio).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(CShort(1), CShort(32767)).WithMessage("O código da empresa de rateio deve estar entre 1 e 32767.")

            ' When given, the project code is capped at 5 characters, so "ABCDEF" fails.
            [When](Function(c) IsNothing(c.CodObraRateio) = False, Sub()
                                                                     RuleFor(Function(c) c.CodObraRateio).MaximumLength(5).WithMessage("O código da obra de rateio deve possuir no máximo 5 caracteres.")
                                                                 End Sub)


            ' Inclusive range: 0 and negatives fail, 0.01 passes, and 32767.5 fails.
            RuleFor(Function(c) c.Proporcao).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(0.01, CDbl(32767)).WithMessage("O código da proporção deve estar entre 0.01 e 32767.")

        End Sub

    End Class

    ''' <summary>
    ''' Required on the Short, DateTime and Double properties cannot fail, because value types are
    ''' never Nothing. It only constrains Matricula and CodObraRateio.
    ''' </summary>
    Public Class EntidadeMovimentacaoObra

        <Required()>
        Public Property CodEmpresaLotacao As Short

        <Required()>
        Public Property Matricula As String

        <Required()>
        Public Property CodigoRubrica As Short

        <Required, DataType(DataType.Date)>
        Public Property MesFolha As DateTime

        <Required()>
        Public Property CodEmpresaRateio As Short

        <Required()>
        Public Property CodObraRateio As String

        <Required()>
        Public Property Proporcao As Double

    End Class

End Namespace
