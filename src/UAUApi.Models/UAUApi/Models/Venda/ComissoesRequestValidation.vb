' Builds FluentValidation rules for a ComissoesRequest: when idComissao passes IsNumeric, it must
' also be greater than zero.
Imports FluentValidation
Imports System.ComponentModel.DataAnnotations

Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda

Partial Public Class ComissoesRequestValidation
    Inherits AbstractValidator(Of ComissoesRequest)
    Public Sub New()

        ' A value that IsNumeric rejects, Nothing included, skips the rule, so it raises no error
        ' here.
        Me.When(Function(c) IsNumeric(c.idComissao), Sub()

                                                         RuleFor(Function(c) c.idComissao).GreaterThan(0).WithMessage("O identificador da comissao deve ser numérico e maior que zero.")
                                                     End Sub)
    End Sub
End Class
End Namespace
