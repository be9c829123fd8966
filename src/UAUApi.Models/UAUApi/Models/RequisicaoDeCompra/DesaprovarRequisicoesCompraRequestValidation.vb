' Checks a disapproval request for purchase requisitions through FluentValidation, with a single
' rule that limits the disapproval justification to 250 characters and skips it when the field is
' Nothing.
Imports FluentValidation

Namespace UAUApi.Models.RequisicaoDeCompra
    Public Class DesaprovarRequisicoesCompraRequestValidation
        Inherits AbstractValidator(Of DesaprovarRequisicoesCompraRequest)

        Public Sub New()
            [When](Function(c) IsNothing(c.ObsJustificativaDesaprovacao) = False, Sub()
                                                                                    RuleFor(Function(c) c.ObsJustificativaDesaprovacao).MaximumLength(250).WithMessage("A observação da justificativa de desaprovação deve ter no máximo 250 caracteres.")
                                                                                End Sub)
        End Sub
    End Class
End Namespace
