' Adds filter fields to the request that returns DVQ installments and validates them. User,
' company and work-site code are required, the start and end date strings are only capped in
' length, and the process and invoice numbers must not be negative, so a zero filter passes.
' Unlisted fields are accepted as sent.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Partial Public Class RetornarParcelasDVQRequest

    Public Empresa As Integer
    Public Obra As String
    Public Usuario As String
    Public inicial As String
    Public final As String
    Public numeroproc As Integer
    Public notafiscal As Integer

End Class

Public Class RetornarParcelasDVQRequestValidation

    Inherits AbstractValidator(Of RetornarParcelasDVQRequest)

    Public Sub New()
        ' A null login fails NotEmpty first, and the cascade stops there, so the NotNull message
        ' is never the one reported.
        RuleFor(Function(x) x.Usuario).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O login do usuário é obrigatório.").NotNull.WithMessage("O login do usuário não pode ser nulo.")

        ' Empresa is an Integer, so NotNull always passes; an unset value stays 0 and fails
        ' NotEmpty, while 40000 fails the 1..32767 range.
        RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O código da empresa é obrigatório.").NotNull.WithMessage("O código da empresa não pode ser nulo.").InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa deve estar no intervalo entre 1 e " & Short.MaxValue & ".")

        RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O código da obra é obrigatório.").NotNull.WithMessage("O código da obra não pode ser nulo.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

        ' Only length is checked, not the date format: "2001/12/31" has exactly 10 characters and
        ' passes, as does a null bound, while "31/12/2001 " with a trailing space (11) fails.
        RuleFor(Function(x) x.inicial).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(10).WithMessage("Formato de data inválida. Formato correto 2001/12/31.")
        RuleFor(Function(x) x.final).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(10).WithMessage("Formato de data inválida. Formato correto 2001/12/31.")

        ' 0, what an omitted filter binds to, means no filter (GerProcessoPagamento.MontaConsultaParcelasDVQ).
        RuleFor(Function(x) x.numeroproc).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O número do processo deve ser numérico e maior que 0.")

        ' Negative values such as -1 are rejected here; 0 and any positive invoice number pass.
        RuleFor(Function(x) x.notafiscal).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O número da nota fiscal deve ser numérico e maior que 0.")

    End Sub
End Class
End Namespace
