' Validates a PedidoRequest's company code, work code and order number, each through a chain that
' stops at its first failure, with a custom message per step.
Imports FluentValidation

Namespace UAUApi.Models.Venda

''' <summary>
''' 9762 - Pedidos de recebimento 
''' Validações implementadas de acordo com o catálogo de validações da aplicação.
''' </summary>
Public Class PedidoRequestValidation
    Inherits AbstractValidator(Of PedidoRequest)

    Sub New()
        ' NotEmpty rejects the default value 0 first; the range check then limits the code to 1
        ' through 32767, with Short.MaxValue joined into the message when the rule is built.
        RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa do pedido de recebimento não pode estar vazio.").InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa do pedido de recebimento deve estar no intervalo entre 1 e " & Short.MaxValue)
        RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da obra não pode estar vazio.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
        ' A zero order number fails NotEmpty and never reaches the range check, so only negative
        ' values get the range message.
        RuleFor(Function(x) x.Pedido).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O número do pedido não pode estar vazio.").InclusiveBetween(0, Integer.MaxValue).WithMessage("O número do pedido de recebimento deve estar no intervalo entre 0 e " & Integer.MaxValue)
    End Sub

End Class
End Namespace
