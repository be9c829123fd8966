' Validates the CpfCnpj value of ConsultarUnidadesCompradasPorCPFRequest in three stages: it must
' be present, contain only letters or digits, and be exactly 11 or 14 characters long. Because the
' cascade stops at the first failure, only one message is reported.
Imports FluentValidation

Namespace UAUApi.Models.Venda

Public Class ConsultarUnidadesCompradasPorCPFRequestValidation
    Inherits AbstractValidator(Of ConsultarUnidadesCompradasPorCPFRequest)

    Public Sub New()
        RuleFor(Function(c) c.CpfCnpj) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotEmpty() _
            .WithMessage("O CPF/CNPJ deve ser informado.") _
            .Must(Function(w) w.ToString.All(Function(c) Char.IsLetterOrDigit(c))) _
            .WithMessage("O CPF/CNPJ deve conter apenas caracteres alfanuméricos.") _
            .Must(Function(w) New Integer() {11, 14}.Contains(w.ToString.Length())) _
            .WithMessage("O CPF/CNPJ deve possuir 11 ou 14 caracteres.")
    End Sub

End Class
End Namespace
