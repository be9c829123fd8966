' A FluentValidation validator for GravarPessoaRequest that limits regcasamento_pf to values of 3
' or less, except for the value 20.
Imports FluentValidation

Namespace UAUApi.Models.Pessoas
Public Class GravarPessoaRequestValidation
    Inherits AbstractValidator(Of GravarPessoaRequest)

    Public Sub New()
        ' AndAlso short-circuits, so regcasamento_pf is read only after info_pesfis is known to be
        ' non-null. With 20 the rule is skipped, while 5 fails and 2 passes.
        [When](Function(x) Not (IsNothing(x.info_pesfis)) AndAlso Not (IsNothing(x.info_pesfis.regcasamento_pf)) AndAlso x.info_pesfis.regcasamento_pf <> 20,
             Sub()
                 RuleFor(Function(c) c.info_pesfis.regcasamento_pf).LessThanOrEqualTo(3).WithMessage("O regime de bens da pessoa está fora do intervalo.")
             End Sub)
    End Sub
End Class
End Namespace
