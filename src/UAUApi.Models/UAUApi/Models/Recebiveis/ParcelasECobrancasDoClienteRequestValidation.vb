' Builds the FluentValidation rules for ParcelasECobrancasDoClienteRequest in its constructor.
' Each When block adds its rule only for requests that meet its condition. A missing Cpf gets the
' NotEmpty message, and a Cpf that is present gets the length check.
Imports FluentValidation

Namespace UAUApi.Models.Recebiveis
    Public Class ParcelasECobrancasDoClienteRequestValidation
        Inherits AbstractValidator(Of ParcelasECobrancasDoClienteRequest)

        Public Sub New()
            [When](Function(c) IsNothing(c.Cpf), Sub()

                                                   RuleFor(Function(c) c.Cpf).NotEmpty().WithMessage("O CPF/CNPJ deve ser informado.")

                                               End Sub)
            [When](Function(c) IsNothing(c.PesquisaPorNaoTitulares), Sub()

                                                                       RuleFor(Function(c) c.PesquisaPorNaoTitulares = False)

                                                                   End Sub)
            ' The null guard keeps Length from being read on a missing Cpf.
            [When](Function(c) Not IsNothing(c.Cpf), Sub()

                                                       ' Length counts every character, punctuation
                                                       ' included. For example, 11 or 14 characters pass,
                                                       ' while 12 characters fails with the length message.
                                                       RuleFor(Function(c) c.Cpf).Must(Function(cpfCnpj) cpfCnpj.Length = 11 OrElse cpfCnpj.Length = 14).WithMessage("O CPF/CNPJ deve possuir 11 ou 14 caracteres.")

                                                   End Sub)
            [When](Function(c) IsNothing(c.ValorReajustado), Sub()

                                                               RuleFor(Function(c) c.ValorReajustado).NotEmpty().WithMessage("O ValorReajustado deve ser informado.")

                                                           End Sub)
        End Sub

    End Class
End Namespace
