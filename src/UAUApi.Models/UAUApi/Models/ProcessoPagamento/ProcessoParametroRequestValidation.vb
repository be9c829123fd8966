' Validates the parameters of a payment process. The constructor's process type decides whether
' CodigoMunicipio is checked, so each validator instance serves one type. Each rule stops at its
' first failing check, so a field reports at most one message. The reajuste rules chain: a given
' index may have at most 5 characters, a non-empty index requires a start date, and any start date
' may not be before today.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoParametroRequestValidation
        Inherits AbstractValidator(Of ParametroProcesso)

        Public Sub New(ByVal tipoProcesso As Byte)
            RuleFor(Function(x) x.CodigoDepartamento).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O código do departamento deve possuir no máximo 5 caracteres.")
            ' Both bounds are inclusive: 0 and 100 pass, while -1 or 100.5 fail. TaxaMulta below
            ' uses the same range.
            RuleFor(Function(x) x.TaxaJuros).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) ((c >= 0) And (c <= 100))).WithMessage("O campo TaxaJuros deve estar no intervalo entre 0 e 100.")
            RuleFor(Function(x) x.TaxaMulta).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(c) ((c >= 0) And (c <= 100))).WithMessage("O campo TaxaMulta deve estar no intervalo entre 0 e 100.")
            ' A missing value reports only the "vazio" message, because the cascade skips the
            ' 0-or-1 check once NotNull fails.
            RuleFor(Function(x) x.TipoJuros).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo TipoJuros não pode estar vazio.").Must(Function(c) ((c = 0) Or (c = 1))).WithMessage("O campo TipoJuros só aceita os valores: 0 - juros simples ou 1 - juros composto")
            RuleFor(Function(x) x.Retroagir).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo Retroagir não pode estar vazio.").Must(Function(c) ((c >= 0) And (c <= 999))).WithMessage("O campo Retroagir deve estar no intervalo entre 0 e 999.")
            [When](Function(x) Not IsNothing(x.IndiceReajuste), Sub()
                                                                  RuleFor(Function(c) c.IndiceReajuste).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O campo IndiceReajuste deve possuir no máximo 5 caracteres.")
                                                              End Sub)

            ' This uses IsNullOrEmpty, unlike the Nothing check above, so an empty index string
            ' does not require a start date.
            [When](Function(x) Not String.IsNullOrEmpty(x.IndiceReajuste), Sub()
                                                                             RuleFor(Function(c) c.DataIncioReajuste).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo DataIncioReajuste não pode estar vazia quando o índice de reajuste for informado.").NotEmpty().WithMessage("O campo DataIncioReajuste não pode estar em branco quando o índice de reajuste for informado.")
                                                                         End Sub)

            [When](Function(x) Not IsNothing(x.DataIncioReajuste), Sub()
                                                                     ' DateTime.Today is read once, when the constructor
                                                                     ' runs, for both the comparison and the message. An
                                                                     ' instance kept past midnight still compares against
                                                                     ' the earlier day.
                                                                     RuleFor(Function(c) c.DataIncioReajuste).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(DateTime.Today).WithMessage("A data de início do reajuste da parcela não pode ser inferior a data atual " & DateTime.Today)
                                                                 End Sub)

            ' For type 2 no rule is set on CodigoMunicipio, so any value passes.
            If tipoProcesso <> 2 Then
                RuleFor(Function(x) x.CodigoMunicipio).Cascade(CascadeMode.StopOnFirstFailure).Null().WithMessage("O campo CodigoMunicipio não deve ser informado para quando o tipo do item for diferente 2 - Composições gerais.")
            End If
        End Sub
    End Class
End Namespace
