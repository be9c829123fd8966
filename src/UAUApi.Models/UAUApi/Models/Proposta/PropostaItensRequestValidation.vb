' Validates each itensProposta field. The company and product codes must be present and within 1
' to 32767. The personalization number, price and quantity must be above zero, and itemProduto,
' the direct commission and the commission percentage must be zero or more. Every rule uses
' CascadeMode.Stop, so a null value reports only its "vazio" message.
Imports FluentValidation
Imports UAUApi.Models.Proposta

Namespace UAUApi.Models.Proposta
Public Class PropostaItensRequestValidation
    Inherits AbstractValidator(Of itensProposta)

    Sub New()
        ' The Must lambda bounds the code by Short.MaxValue, so 40000 or 0 fails with the range
        ' message, while 1 and 32767 pass.
        RuleFor(Function(x) x.codEmpresa).Cascade(CascadeMode.Stop).NotNull().WithMessage("O código da empresa nos itens da proposta não pode estar vazio.").Must(Function(c) c > 0 And c <= Short.MaxValue).WithMessage("O código da empresa nos itens da proposta deve estar no intervalo entre 1 e 32767.")
        RuleFor(Function(x) x.codProduto).Cascade(CascadeMode.Stop).NotNull().WithMessage("O código do produto nos itens da proposta não pode estar vazio.").Must(Function(c) c > 0 And c <= Short.MaxValue).WithMessage("O código do produto nos itens da proposta deve estar no intervalo entre 1 e 32767.")
        RuleFor(Function(x) x.NumPersonalizacao).Cascade(CascadeMode.Stop).NotNull().WithMessage("O número da personalização nos itens da proposta não pode estar vazio.").GreaterThan(0).WithMessage("O número da personalização nos itens da proposta deve ser maior que 0.")
        RuleFor(Function(x) x.precoProduto).Cascade(CascadeMode.Stop).NotNull().WithMessage("O preço da personalização nos itens da proposta não pode estar vazio.").GreaterThan(0).WithMessage("O preço da personalização nos itens da proposta deve ser maior que 0.")
        RuleFor(Function(x) x.qtdeProduto).Cascade(CascadeMode.Stop).NotNull().WithMessage("A quantidade da personalização nos itens da proposta não pode estar vazia.").GreaterThan(0).WithMessage("A quantidade da personalização nos itens da proposta deve ser maior que 0.")
        ' itemProduto must pass NotNull, then NotEmpty, then the non-negative check, in that
        ' order, and each has its own message.
        RuleFor(Function(x) x.itemProduto).Cascade(CascadeMode.Stop).NotNull().WithMessage("O item planejado do produto nos itens da proposta não pode estar vazio.").NotEmpty().WithMessage("O item planejado do produto nos itens da proposta não pode estar em branco.").GreaterThanOrEqualTo(0).WithMessage("O item planejado do produto nos itens da proposta deve ser maior ou igual a 0.")
        ' The commission value and percentage accept zero, unlike the price and quantity above,
        ' which must be strictly positive.
        RuleFor(Function(x) x.valComissaoDireta).Cascade(CascadeMode.Stop).NotNull().WithMessage("O valor da comissão direta nos itens da proposta não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O valor da comissão direta nos itens da proposta deve ser maior ou igual a 0.")
        RuleFor(Function(x) x.porcentualComissao).Cascade(CascadeMode.Stop).NotNull().WithMessage("A porcetagem da comissão nos itens da proposta não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("A porcetagem da comissão nos itens da proposta deve ser maior ou igual a 0.")
    End Sub
End Class
End Namespace
