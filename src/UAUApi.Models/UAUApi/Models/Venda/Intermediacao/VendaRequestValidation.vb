' Validates a sale request header. The company, work, seller and sale model codes must be filled,
' and the commission model must be present. Each item is run through ProdutoRequestValidation via
' ValidarProduto, and any product failure surfaces only as one generic message on Itens.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
Public Class VendaRequestValidation
    Inherits AbstractValidator(Of VendaRequest)

    Sub New()

        RuleFor(Function(v) v.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa não pode estar vazio.").NotNull().WithMessage("O código da empresa não pode ser nulo.")

        ' The length check runs only after both emptiness checks pass; five characters pass and
        ' six fail.
        RuleFor(Function(v) v.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da obra não pode estar vazio.").NotNull().WithMessage("O código da obra não pode ser nulo.").MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caractéres.")

        RuleFor(Function(v) v.Vendedor).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do vendedor não pode estar vazio.").NotNull().WithMessage("O código do vendedor não pode ser nulo.")

        RuleFor(Function(v) v.ModeloVenda).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do modelo de venda não pode estar vazio.").NotNull().WithMessage("O código do modelo de venda não pode ser nulo.")

        RuleFor(Function(v) v.Itens).Cascade(CascadeMode.StopOnFirstFailure).Must(AddressOf ValidarProduto).WithMessage("O(s) produto(s) não foram preenchidos corretamente.")

        RuleFor(Function(v) v.ModeloComissao).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do modelo de comissão não pode ser nulo.")

    End Sub

    ''' <summary>
    ''' Returns True for a null or empty list, so this rule never requires items; otherwise it stops
    ''' at the first product whose validation fails.
    ''' </summary>
    Private Function ValidarProduto(produtos As List(Of ProdutoRequest)) As Boolean
        If produtos IsNot Nothing Then
            Dim validador As New ProdutoRequestValidation

            For Each produto As ProdutoRequest In produtos
                If Not validador.Validate(produto).IsValid Then
                    Return False
                End If
            Next
        End If

        Return True
    End Function

End Class
End Namespace
