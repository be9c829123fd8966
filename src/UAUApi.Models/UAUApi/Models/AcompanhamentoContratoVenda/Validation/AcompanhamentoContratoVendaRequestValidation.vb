' Checks a sales-contract tracking request with FluentValidation. Company, site, contract number,
' a status of 0 or 1 and a start date are required, and optional codes may be absent but not zero.
' Text lengths are capped, and both period dates are required when the status is 1. Each product
' line is passed to ProdutoAcompanhamentoRequestValidation. The product list must also be
' non-empty and hold no repeated product numbers, which the private helper checks. All rules are
' set up once in the constructor and run on every Validate call.
Imports FluentValidation
Imports UAUApi.Models.AcompanhamentoContratoVenda

Namespace UAUApi.Models.AcompanhamentoContratoVenda.Validation
    Public Class AcompanhamentoContratoVendaRequestValidation
        Inherits AbstractValidator(Of AcompanhamentoContratoVendaRequest)
        Public Sub New()
            ' Only an explicit zero fails: Nothing passes, 0 fails, 5 passes.
            RuleFor(Function(c) c.NumAcompanhamento).Must(Function(x) Not x.HasValue OrElse x.Value <> 0).WithMessage("O código do acompanhamento é invalido.")
            ' NotEmpty already rejects a zero or missing company, so GreaterThan(0) adds the
            ' rejection of negatives such as -3.
            RuleFor(Function(c) c.Empresa).NotEmpty().WithMessage("A Empresa deve ser informada!").GreaterThan(0).WithMessage("O código da empresa é invalido.")
            'em branco nao pode
            RuleFor(Function(c) c.Obra).NotEmpty().WithMessage("A Obra deve ser informada!")
            RuleFor(Function(c) c.NumContrato).NotEmpty().WithMessage("O Número do contrato deve ser informado!").GreaterThan(0).WithMessage("O código do contrato é invalido.")
            ' Both checks must pass, so a status of 2 clears NotNull but fails Must with the
            ' second message.
            RuleFor(Function(c) c.Status).NotNull().WithMessage("O Status do acompanhamento deve ser informado: 0 (Não aprovado) ou 1 (Aprovado)!").Must(Function(status) status = 0 OrElse status = 1).WithMessage("O Status do acompanhamento deve ser 0 (Não aprovado) ou 1 (Aprovado)!")
            RuleFor(Function(c) c.PeriodoInicio).NotEmpty().WithMessage("A data inicial do acompanhamento deve ser informada!")
            'pode ser nulo mas tem que dar erro caso seja zero
            RuleFor(Function(c) c.Responsavel).Must(Function(x) Not x.HasValue OrElse x.Value <> 0).WithMessage("O código do responsável é inválido!")
            RuleFor(Function(c) c.Motorista).Must(Function(x) Not x.HasValue OrElse x.Value <> 0).WithMessage("O código do responsável é inválido!")
            RuleFor(Function(c) c.ObservacaoParaEntrega).MaximumLength(95).WithMessage("A observação não pode ultrapassar 95 caracteres.")
            RuleFor(Function(c) c.CaminhaoPlaca).MaximumLength(7).WithMessage("A placa do caminhão deve conter apenas 7 caracteres.")
            RuleFor(Function(c) c.UFPlaca).MaximumLength(2).WithMessage("O UF da placa deve conter apenas 2 caracteres.")
            RuleFor(Function(c) c.PeriodoInicio).NotNull().When(Function(c) c.Status = 1).WithMessage("Para aprovar um acompanhamento, o período de acompanhamento deve estar preenchido.")
            ' PeriodoFim is required only for approval, so a request with status 0 may leave it
            ' empty.
            RuleFor(Function(c) c.PeriodoFim).NotNull().When(Function(c) c.Status = 1).WithMessage("Para aprovar um acompanhamento, o período de acompanhamento deve estar preenchido.")

            'valida a lista de produtos
            RuleForEach(Function(c) c.ListaDeProdutos).SetValidator(New ProdutoAcompanhamentoRequestValidation())

            'valida se existem itens sendo enviados
            RuleFor(Function(c) c.ListaDeProdutos).Must(Function(lista) lista IsNot Nothing AndAlso lista.Count > 0).WithMessage("Não existem produtos a serem gravados para esse contrato.")

            'valida para ver se não tem produtos duplicados
            RuleFor(Function(c) c.ListaDeProdutos).Must(Function(lista) Not ContemProdutosDuplicados(lista)).WithMessage("A lista de produtos não pode conter produtos duplicados.")
        End Sub

        ''' <summary>
        ''' A null list returns False, so only the non-empty rule reports it. Otherwise it compares
        ''' the number of distinct product numbers to the total: [10, 20, 10] gives 2 against 3, so
        ''' the result is True.
        ''' </summary>
        Private Function ContemProdutosDuplicados(lista As List(Of ProdutoAcompanhamentoRequest)) As Boolean
            If lista Is Nothing Then Return False

            Dim listaProdutos = lista.Select(Function(p) p.NumeroProduto).ToList()
            Return listaProdutos.Distinct().Count() <> listaProdutos.Count
        End Function

    End Class
End Namespace
