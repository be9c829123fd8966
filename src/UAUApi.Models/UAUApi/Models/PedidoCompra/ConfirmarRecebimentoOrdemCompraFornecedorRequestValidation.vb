' Registers FluentValidation rules for a supplier's confirmation of a purchase-order receipt, all
' inside the constructor. Every rule sits inside a When guard that tests for Nothing, so a field
' left out of the request is skipped rather than rejected, and only supplied values are checked.
' Each guarded block builds its own rule chain, so one request can collect several messages at
' once.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public Class ConfirmarRecebimentoOrdemCompraFornecedorRequestValidation
        Inherits AbstractValidator(Of ConfirmarRecebimentoOrdemCompraFornecedorRequest)


        Sub New()
            [When](
                Function(c) Not IsNothing(c.codigoObra),
                Sub()
                    ' NotEmpty also rejects an empty or whitespace-only code. A five-character
                    ' code such as "12345" passes, and six characters fail.
                    RuleFor(Function(c) c.codigoObra).
                        NotEmpty.WithMessage("A obra deve ser informada").
                        MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                End Sub)

            [When](
                Function(c) Not IsNothing(c.codigoEmpresa),
                Sub()
                    RuleFor(Function(c) c.codigoEmpresa).
                        GreaterThan(0).WithMessage("O código da empresa deve ser informado.")
                End Sub)

            ' With the rule above, a supplied codigoEmpresa must lie strictly between 0 and 99999.
            ' The values 1 and 99998 pass, while 0 and 99999 each fail, each with a different
            ' message.
            [When](
                Function(c) Not IsNothing(c.codigoEmpresa),
                Sub()
                    RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure).
                        LessThan(99999).WithMessage("O campo empresa extrapolou o máximo permitido (99999).")
                End Sub)

            [When](
                Function(c) Not IsNothing(c.nomeFornecedor),
                Sub()
                    RuleFor(Function(c) c.nomeFornecedor).
                        NotEmpty.WithMessage("O nome do fornecedor deve ser informado.")
                End Sub)

            [When](
                Function(c) Not IsNothing(c.ordemDeCompra),
                Sub()
                    RuleFor(Function(x) x.ordemDeCompra).Cascade(CascadeMode.StopOnFirstFailure).
                        LessThan(99999).WithMessage("O campo ordemDeCompra extrapolou o máximo permitido (99999).")
                End Sub)

            [When](
                Function(c) Not IsNothing(c.tipoResposta),
                Sub()
                    ' The rule targets the whole request, so the failure is reported against the
                    ' object rather than against the tipoResposta property. The values 1 and 3
                    ' pass, and 2 fails.
                    RuleFor(Function(c) c).
                        Must(Function(x) (x.tipoResposta = 1 Or x.tipoResposta = 3)).WithMessage("O tipo de resposta deve ser 1 - Aceito ou 3 - Recusado.")
                End Sub)


            [When](
                Function(c) Not IsNothing(c.observacao),
                Sub()
                    RuleFor(Function(c) c.observacao).
                        MaximumLength(250).WithMessage("A observação deve ter no máximo 250 caracteres.")
                End Sub)

        End Sub
    End Class
End Namespace
