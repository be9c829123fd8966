' Validates a supplier-list request by registering conditional FluentValidation rules in the
' constructor, each wrapped in a When guard so that it runs only for the matching shape of input.
' The guards are independent, so one request can collect messages from several of them. The rules
' cover the list number, supplier identification by code or CPF/CNPJ, the start and end dates, and
' the contact.
Imports FluentValidation

Namespace UAUApi.Models.ListaPrecoReferencia
    Public Class InserirFornecedoresRequestValidation
        Inherits AbstractValidator(Of ListaFornecedorRequest)

        Public Sub New()
            ' An absent list number is not checked here; a supplied 0 fails both NotEmpty and
            ' GreaterThan.
            [When](Function(c) Not IsNothing(c.NumeroLista), Sub()
                                                               RuleFor(Function(c) c.NumeroLista).NotEmpty().GreaterThan(0).WithMessage("O número da lista deve ser numérico e maior que zero.")
                                                           End Sub)

            ' This rule runs only when both identifiers are Nothing. NotEmpty then always fails on
            ' CodigoFornecedor, so the message reports that neither identifier was given.
            [When](Function(c) IsNothing(c.CodigoFornecedor) AndAlso IsNothing(c.CPFCNPJ), Sub()
                                                                                             RuleFor(Function(c) c.CodigoFornecedor).NotEmpty().WithMessage("O código do fornecedor ou o CPF/CNPJ deve ser informado.")
                                                                                         End Sub)
            ' The IsNumeric guard skips this rule for non-numeric CPF/CNPJ text.
            [When](Function(c) Not IsNothing(c.CPFCNPJ) AndAlso IsNumeric(c.CPFCNPJ), Sub()
                                                                                        RuleFor(Function(c) c.CPFCNPJ).GreaterThan(0).WithMessage("O CPF/CNPJ deve ser numérico e maior que zero.")
                                                                                    End Sub)
            [When](Function(c) Not IsNothing(c.CodigoFornecedor) AndAlso IsNumeric(c.CodigoFornecedor), Sub()
                                                                                                          RuleFor(Function(c) c.CodigoFornecedor).GreaterThan(0).WithMessage("O código do fornecedor deve ser numérico e maior que zero.")
                                                                                                      End Sub)
            ' The length check counts characters, so an 11-digit CPF or a 14-digit CNPJ passes,
            ' while 10 or 15 characters fail.
            [When](Function(c) Not IsNothing(c.CPFCNPJ), Sub()
                                                           RuleFor(Function(c) c.CPFCNPJ).Cascade(CascadeMode.StopOnFirstFailure).Length(11, 14).WithMessage("O CNPJ/CPF deve possuir no mínimo 11 caracteres e no máximo 14 caracteres.")
                                                       End Sub)
            ' This rule runs only when DataInicio is Nothing, and IsDate(Nothing) is False, so a
            ' missing start date produces this message.
            [When](Function(c) IsNothing(c.DataInicio), Sub()
                                                          RuleFor(Function(x) x.DataInicio).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsDate(x)).WithMessage("Data Inicial deve ser uma data válida.")
                                                      End Sub)
            ' This rule follows the same pattern as the start date: a missing DataTermino fails
            ' IsDate.
            [When](Function(c) IsNothing(c.DataTermino), Sub()
                                                           RuleFor(Function(x) x.DataTermino).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(x) IsDate(x)).WithMessage("Data termino deve ser uma data válida.")
                                                       End Sub)
            ' Runs only when Contato is Nothing or empty, which makes the field required.
            [When](Function(c) String.IsNullOrEmpty(c.Contato), Sub()
                                                       RuleFor(Function(c) c.Contato).NotEmpty().WithMessage("O campo contato não pode ficar vazio.")
                                                   End Sub)
        End Sub
    End Class
End Namespace
