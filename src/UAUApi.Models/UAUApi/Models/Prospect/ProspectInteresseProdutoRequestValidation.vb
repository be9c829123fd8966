' Validates a ProspectInteresseProduto with a single rule that requires numeroProduto to be a
' positive number. The rule stops at its first failing check, so any invalid value reports at most
' one message.
Imports FluentValidation
Imports UAUApi.Models.Prospect
Namespace UAUApi.Models.Prospect
Public Class ProspectInteresseProdutoRequestValidation : Inherits AbstractValidator(Of Global.UAUApi.Models.Prospect.ProspectInteresseProduto)
    Public Sub New()
        ' NotEmpty runs first, so 0 reports the empty message; only negatives reach GreaterThan.
        Me.RuleFor(Function(x) x.numeroProduto).
              Cascade(CascadeMode.StopOnFirstFailure).
              NotEmpty().WithMessage("O número do produto não pode estar vazio.").
              NotNull().WithMessage("O número do produto não pode estar em branco.").
              GreaterThan(0).WithMessage("O número do produto deve ser maior que zero.")
    End Sub
End Class
End Namespace
