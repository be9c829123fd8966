' Requires codigoEmpresa whenever codigoObra is not an empty string, so a work code cannot be sent
' without its company.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class EmpresaObraValidation
        Inherits AbstractValidator(Of EmpresaObra)

        Public Sub New()
            RuleFor(Function(x) x.codigoEmpresa).NotEmpty.When(Function(x) x.codigoObra <> "").WithMessage("O código da empresa deve ser fornecido quando o código da obra for fornecido.")
        End Sub
    End Class
End Namespace
