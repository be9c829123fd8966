' Holds one rule for measurement items, registered in the constructor. When Item is zero, the
' guarded NotEmpty rule reports the missing identifier, and otherwise the validator reports
' nothing.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
    Public Class ItemMedicaoRequestValidation
        Inherits AbstractValidator(Of ItemMedicaoRequest)

        Public Sub New()
            ' Rejects an item whose identifier is 0. Any nonzero identifier passes.
            [When](Function(c) c.Item = 0, Sub()
                                             RuleFor(Function(c) c.Item).NotEmpty().
                                          WithMessage("O código identificador do item deve ser informado.")
                                         End Sub)
        End Sub

    End Class
End Namespace
