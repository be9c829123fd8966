' Checks an approval request for purchase requisitions through FluentValidation, limiting only the
' length of three optional text fields. Each limit applies only when its field is not Nothing, so
' a missing field never causes an error.
Imports FluentValidation

Namespace UAUApi.Models.RequisicaoDeCompra
    Public Class AprovarRequisicoesCompraRequestValidation
        Inherits AbstractValidator(Of AprovarRequisicoesCompraRequest)

        Public Sub New()
            ' An empty string is still checked and passes, while "ABCDEF" has six characters and
            ' fails with the message below.
            [When](Function(c) IsNothing(c.Departamento) = False, Sub()
                                                                    RuleFor(Function(c) c.Departamento).MaximumLength(5).WithMessage("O código do departamento deve ter no máximo 5 caracteres.")
                                                                End Sub)
            [When](Function(c) IsNothing(c.Cargo) = False, Sub()
                                                             RuleFor(Function(c) c.Cargo).MaximumLength(5).WithMessage("O código do cargo deve ter no máximo 5 caracteres.")
                                                         End Sub)
            [When](Function(c) IsNothing(c.ObsJustificativa) = False, Sub()
                                                                        RuleFor(Function(c) c.ObsJustificativa).MaximumLength(250).WithMessage("A observação da justificativa deve ter no máximo 250 caracteres.")
                                                                    End Sub)
        End Sub
    End Class
End Namespace
