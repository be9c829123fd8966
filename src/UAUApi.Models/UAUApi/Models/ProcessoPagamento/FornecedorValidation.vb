' Validates a Fornecedor with FluentValidation, checking only that cnpjFornecedor is present and
' reporting a Portuguese error message otherwise.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class FornecedorValidation
        Inherits AbstractValidator(Of Fornecedor)

        ''' <summary>
        ''' The rule is registered in the constructor, so each new validator instance carries it
        ''' from creation.
        ''' </summary>
        Public Sub New()
            ' Only a null CNPJ makes this validator fail.
            MyBase.RuleFor(Function(x) x.cnpjFornecedor).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull.WithMessage("O CNPJ do fornecedor não pode estar vazio.")

        End Sub
    End Class
End Namespace
