' Checks a payment-process maintenance request with FluentValidation before it is used, gathering
' a message for each broken rule. Empresa, Obra and Numero are always required. The other fields
' are checked only when the request supplies them. Parcela and NumeroProtocolo follow their own
' patterns, described where they are defined. Every rule is set up once, in the constructor.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class ManutencaoProcessoRequestValidation
    Inherits AbstractValidator(Of ManutencaoProcessoRequest)

    ''' <summary>
    ''' Each RuleFor call registers a rule that runs on every Validate call. Within a rule,
    ''' CascadeMode.Stop ends the chain at the first failing check. Because of this, a field set to
    ''' a default value gets only the "vazio" message and never the range message.
    ''' </summary>
    Public Sub New()

        'Empresa
        RuleFor(Function(x) x.Empresa) _
            .Cascade(CascadeMode.Stop) _
            .NotEmpty() _
            .WithMessage("O código da empresa do processo de pagamento não pode estar vazio.") _
            .InclusiveBetween(1, Short.MaxValue) _
            .WithMessage("O código da empresa do processo de pagamento deve estar no intervalo entre 1 e " & Short.MaxValue)


        ' Obra is treated as text. A blank or whitespace-only value fails NotEmpty, and a value
        ' such as "123456" fails MaximumLength(5).
        RuleFor(Function(x) x.Obra) _
            .Cascade(CascadeMode.Stop) _
            .NotEmpty() _
            .WithMessage("O código da obra não pode estar vazio.") _
            .MaximumLength(5) _
            .WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

        ' The upper bound in Must can never fail. The real check is the lower bound, which rejects
        ' values under 1 that NotEmpty let through.
        RuleFor(Function(x) x.Numero) _
            .Cascade(CascadeMode.Stop) _
            .NotEmpty() _
            .WithMessage("O número do processo não pode estar vazio.") _
            .Must(Function(c) c >= 1 And c <= Integer.MaxValue) _
            .WithMessage("O número do processo de pagamento deve estar no intervalo entre 1 e " & Integer.MaxValue)

        ' From here on, each optional field is wrapped in When(Not IsNothing). An omitted field
        ' raises no message at all. A supplied field must pass every check in its chain.
        [When](Function(x) Not IsNothing(x.CodigoFornecedor),
             Function()
                 Return RuleFor(Function(c) c.CodigoFornecedor) _
             .Cascade(CascadeMode.Stop) _
             .InclusiveBetween(1, Integer.MaxValue) _
             .WithMessage("O código do fornecedor deve estar no intervalo entre 1 e " & Integer.MaxValue)
             End Function)

        ' If a value passes NotEmpty, it is then range-checked against 0 to Integer.MaxValue.
        [When](Function(x) Not IsNothing(x.CodigoNovoBeneficiario),
             Function()
                 Return RuleFor(Function(c) c.CodigoNovoBeneficiario) _
             .Cascade(CascadeMode.Stop) _
             .NotEmpty() _
             .WithMessage("O código do novo beneficiário não pode estar vazio") _
             .InclusiveBetween(0, Integer.MaxValue) _
             .WithMessage("O código do novo beneficiário deve estar no intervalo entre 0 e " & Integer.MaxValue)
             End Function)


        [When](Function(x) Not IsNothing(x.CodigoDepartamento),
             Function()
                 Return RuleFor(Function(c) c.CodigoDepartamento) _
               .Cascade(CascadeMode.Stop) _
               .MaximumLength(5) _
             .WithMessage("O código do departamento deve possuir no máximo 5 caracteres.")
             End Function)

        [When](Function(x) Not IsNothing(x.Antecipado),
             Function()
                 Return RuleFor(Function(c) c.Antecipado) _
             .Cascade(CascadeMode.Stop) _
             .NotEmpty() _
             .WithMessage("A informação de antecipação do processo não pode estar vazio")
             End Function)

        [When](Function(x) Not (IsNothing(x.Retroacao)),
             Function()
                 Return RuleFor(Function(c) c.Retroacao) _
             .Cascade(CascadeMode.Stop) _
             .NotEmpty() _
             .WithMessage("A quantidade de meses para retroação não pode estar vazia") _
             .InclusiveBetween(0, 999) _
             .WithMessage("A quantidade de meses de retroação deve estar no intervalo entre 0 e 999")
             End Function)

        ' Only the codes 0 and 1 are accepted. Any other value, such as 2, gets the
        ' simple-or-compound message.
        [When](Function(x) Not IsNothing(x.TipoJuros),
             Function()
                 Return RuleFor(Function(c) c.TipoJuros) _
              .Cascade(CascadeMode.Stop) _
              .NotEmpty() _
              .WithMessage("O tipo de juros não pode estar vazio.") _
              .Must(Function(c) c = 0 Or c = 1) _
              .WithMessage("O tipo de juros deve ser: 0 - juros simples ou 1 - juros composto")
             End Function)

        ' The bounds are inclusive, so 100 passes and 100.01 fails. The same holds for
        ' TaxaJurosAtraso below.
        [When](Function(x) Not IsNothing(x.TaxaMultaAtraso),
                Function()
                    Return RuleFor(Function(c) c.TaxaMultaAtraso) _
                    .Cascade(CascadeMode.Stop) _
                    .NotEmpty() _
                    .WithMessage("A percentual de multa por atraso não pode estar vazio.") _
                    .InclusiveBetween(0, 100) _
                    .WithMessage("A taxa de multa por atraso deve estar com valor entre: 0 e 100")

                End Function)
        [When](Function(x) Not IsNothing(x.TaxaJurosAtraso),
             Function()
                 Return RuleFor(Function(c) c.TaxaJurosAtraso) _
              .Cascade(CascadeMode.Stop) _
              .NotEmpty() _
              .WithMessage("O percentual do juros por atraso não pode estar vazio.") _
              .InclusiveBetween(0, 100) _
              .WithMessage("A taxa de juros por atraso deve estar com valor entre: 0 e 100")
             End Function)

        ' Unless attaches to the length check before it, so an empty key skips the 44-character
        ' test. With Stop set, a key of the wrong length is reported without the digits-only check
        ' running.
        [When](Function(x) Not IsNothing(x.ChaveNfe),
             Function()
                 Return RuleFor(Function(c) c.ChaveNfe) _
              .Cascade(CascadeMode.Stop) _
              .Must(Function(c) c.Length = 44) _
              .WithMessage("A chave da NFe, deve ter obrigatoriamente 44 caracteres.") _
              .Unless(Function(c) String.IsNullOrEmpty(c.ChaveNfe)) _
              .Must(Function(c) IsNumeric(c)) _
              .WithMessage("Somente números são permitidos.")
             End Function)

        ' This condition is the reverse of the others. The rule runs only when Parcela is Nothing,
        ' and NotEmpty then fails, so a missing Parcela always produces this message. A supplied
        ' Parcela is not checked here.
        [When](Function(c) IsNothing(c.Parcela),
            Function()
                Return RuleFor(Function(c) c.Parcela) _
                .NotEmpty() _
                .WithMessage("O número da parcela deve ser informado")
            End Function)

        ' This chain has no Stop, and every check repeats the HasValue condition. The custom
        ' message attaches only to LessThanOrEqualTo; the other checks use FluentValidation's
        ' default messages. For example, -1 passes, while 1234567890 fails with the nine-digit
        ' message.
        [When](Function(c) Not IsNothing(c.NumeroProtocolo),
             Function()
                 Return RuleFor(Function(x) x.NumeroProtocolo) _
              .NotEmpty() _
              .When(Function(x) x.NumeroProtocolo.HasValue) _
              .GreaterThanOrEqualTo(-1) _
              .When(Function(x) x.NumeroProtocolo.HasValue) _
              .LessThanOrEqualTo(999999999) _
              .When(Function(x) x.NumeroProtocolo.HasValue) _
              .WithMessage("O número não deve ultrapassar nove dígitos.")
             End Function)
    End Sub

End Class
End Namespace
