' Validates a DocumentoFiscal with FluentValidation, declaring every rule in the constructor. Some
' rules apply only under When conditions on NFEletronica, TipoNota and EspecieNota, so electronic
' and non-electronic notes get different required fields.
Imports FluentValidation
Namespace UAUApi.Models.ProcessoPagamento
Public Class ProcessoDocumentoFiscalRequestValidation
    Inherits AbstractValidator(Of DocumentoFiscal)

    Public Sub New()

        ' If(..., False) turns a null comparison into False, so NumeroNota and SerieNota are
        ' checked only when NFEletronica is exactly 0. StopOnFirstFailure reports only the first
        ' failed check for each property.
        Me.When(Function(x) If(x.NFEletronica = 0, False), Function() RuleFor(Function(x) x.NumeroNota).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo NumeroNota para parcela não pode estar vazio.").NotEmpty().WithMessage("O campo NumeroNota para parcela não pode estar em branco.").GreaterThan(0).WithMessage("O campo NumeroNota para parcela ser maior que 0."))
        Me.When(Function(x) If(x.NFEletronica = 0, False), Function() RuleFor(Function(x) x.SerieNota).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo SerieNota da parcela não pode estar vazio.").MaximumLength(3).WithMessage("O campo SerieNota da parcela deve possuir no máximo 3 caracteres."))
        RuleFor(Function(x) x.EspecieNota).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo EspecieNota da parcela não pode estar vazio.").MaximumLength(2).WithMessage("O campo EspecieNota da parcela deve possuir no máximo 2 caracteres.")


        ' Because of StopOnFirstFailure, a null value stops at NotNull, so Must only ever sees a
        ' non-null value.
        RuleFor(Function(x) x.TipoNota).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo TipoNota da parcela não pode estar vazio.").Must(Function(c) c = 0 Or c = 1 Or c = 2).WithMessage("O campo TipoNota só aceita os valores: 0 - Estadual , 1 - Municipal ou 2 - Mista")
        RuleFor(Function(x) x.NFEletronica).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo NFEletronica do documento fiscal não pode estar vazio.").Must(Function(c) c = 0 Or c = 1).WithMessage("O campo NFEletronica só aceita os valores: 0 - Não ou 1 - Sim")

        ' ChaveNFe is required only when TipoNota is 0 or 3, EspecieNota is NF or CT in any case,
        ' and NFEletronica is 1. A null EspecieNota makes the condition False. For example,
        ' TipoNota 1 with "nf" skips this rule.
        Me.When(Function(x) If((x.TipoNota = 0 Or x.TipoNota = 3) And (x.EspecieNota?.ToUpper() = "NF" Or x.EspecieNota?.ToUpper() = "CT") And x.NFEletronica = 1, False), Function() RuleFor(Function(c) c.ChaveNFe).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo ChaveNFe da parcela não pode estar vazio.").NotEmpty().WithMessage("O campo ChaveNFe para parcela não pode estar em branco."))
    End Sub
End Class
End Namespace
