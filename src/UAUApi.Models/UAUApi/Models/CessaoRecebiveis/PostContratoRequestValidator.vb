' Validates a request to create a receivables contract, along with the dates of its installment
' period. Each required field is checked first for null and then for emptiness. The contract date
' and the sale date must also fall inside a fixed window. The period's start and end dates are
' checked by a separate validator that uses the same window.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.Requests

Namespace UAUApi.Models.CessaoRecebiveis
    Public Class PostContratoRequestValidator
        Inherits AbstractValidator(Of PostContratoRequest)

        Public Sub New()
            ' Cut-off window shared by the date rules below. Both ends are inclusive, but the
            ' upper end is midnight of 31/12/2100, so any later time on that same day falls
            ' outside.
            Dim datIniCorte As Date = New Date(2000, 1, 1)
            Dim datFimCorte As Date = New Date(2100, 12, 31)

            RuleFor(Function(x) x.Contrato).NotNull.WithMessage("Informe o número do contrato").
                                          NotEmpty().WithMessage("Informe o número do contrato")

            RuleFor(Function(x) x.Descricao).NotNull.WithMessage("Informe a descrição do contrato").
                                          NotEmpty().WithMessage("Informe a descrição do contrato")

            RuleFor(Function(x) x.Empresa).NotNull.WithMessage("Informe informa o código da empresa do contrato").
                                           NotEmpty().WithMessage("Informe informa o código da empresa do contrato")

            ' For a date, NotEmpty rejects the type's default value 01/01/0001, so an unset date
            ' fails here and fails again on the range rule below.
            RuleFor(Function(x) x.DataContrato).NotNull.WithMessage("Informe a data do contrato").
                                           NotEmpty().WithMessage("Informe a data do contrato")

            RuleFor(Function(x) x.Comprador).NotNull.WithMessage("Informe o nome do comprador").
                               NotEmpty().WithMessage("Informe o nome do comprador")

            RuleFor(Function(x) x.PeriodoParcelas).NotNull.WithMessage("Informe o período das parcelas").
                               NotEmpty().WithMessage("Informe o período das parcelas")

            RuleFor(Function(x) x.ObraVenda).NotNull.WithMessage("Informe a obra da venda").
                               NotEmpty().WithMessage("Informe a obra da venda")

            RuleFor(Function(x) x.DataVenda).NotNull.WithMessage("Informe a data da venda").
                               NotEmpty().WithMessage("Informe a data da venda")

            RuleFor(Function(x) x.ModeloVendas).NotNull.WithMessage("Informe o modelo de vendas").
                               NotEmpty().WithMessage("Informe o modelo de vendas")

            RuleFor(Function(x) x.ProdutoVenda).NotNull.WithMessage("Informe o produto da venda").
                               NotEmpty().WithMessage("Informe o produto da venda")

            RuleFor(Function(x) x.ValorTotalVenda).NotNull.WithMessage("Informe o valor total da venda").
                               NotEmpty().WithMessage("Informe o valor total da venda.")

            ' Runs independently of the presence rules on the same field, so a date of 31/12/1999
            ' passes NotNull and NotEmpty but fails here with the range message.
            RuleFor(Function(x) x.DataContrato).InclusiveBetween(datIniCorte, datFimCorte).WithMessage("A Data do Contrato deve estar entre 01/01/2000 e 31/12/2100.")

            RuleFor(Function(x) x.DataVenda).InclusiveBetween(datIniCorte, datFimCorte).WithMessage("A Data da Venda deve estar entre 01/01/2000 e 31/12/2100.")

        End Sub
    End Class
    ''' <summary>
    ''' Checks the installment period's start and end dates against the same inclusive window. Each
    ''' date is tested on its own, with no comparison between the two.
    ''' </summary>
    Public Class PeriodoParcelasValidator
        Inherits AbstractValidator(Of PeriodoParcelas)

        Public Sub New()
            Dim datIniCorte As Date = New Date(2000, 1, 1)
            Dim datFimCorte As Date = New Date(2100, 12, 31)

            RuleFor(Function(x) x.Inicio).InclusiveBetween(datIniCorte, datFimCorte).WithMessage("A Data de início do período deve estar entre 01/01/2000 e 31/12/2100.")
            RuleFor(Function(x) x.Fim).InclusiveBetween(datIniCorte, datFimCorte).WithMessage("A Data da fim do período deve estar entre 01/01/2000 e 31/12/2100.")

        End Sub
    End Class
End Namespace
