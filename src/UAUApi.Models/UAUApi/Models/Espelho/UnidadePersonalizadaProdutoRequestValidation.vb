' Validates an UnidadePersonalizadaProdutoRequest with FluentValidation by checking codigoEmpresa,
' codigoProduto and numeroPersonalizacao, each in two mutually exclusive branches keyed on whether
' the value is Nothing. A missing value produces only the "deve ser informado" message, and a
' present value produces only the "maior que zero" message.
Imports System.Security.Cryptography
Imports FluentValidation
Imports UAUApi.Util
Namespace UAUApi.Models.Espelho

#Region "Models - UnidadesPersonalizadasProduto"

    Public Class UnidadePersonalizadaProdutoRequestValidation
        Inherits AbstractValidator(Of UnidadePersonalizadaProdutoRequest)

        Public Sub New()

            ' The NotEmpty rule here only runs when the value is Nothing, so it always fails in
            ' this branch; its role is to attach the missing-value message.
            [When](Function(c) IsNothing(c.codigoEmpresa), Sub()
                                                             RuleFor(Function(c) c.codigoEmpresa).NotEmpty().WithMessage("O codigo da empresa deve ser informado.")
                                                         End Sub)
            [When](Function(c) IsNothing(c.codigoProduto), Sub()
                                                             RuleFor(Function(c) c.codigoProduto).NotEmpty().WithMessage("O codigo do produto deve ser informado.")
                                                         End Sub)
            [When](Function(c) IsNothing(c.numeroPersonalizacao), Sub()
                                                                    RuleFor(Function(c) c.numeroPersonalizacao).NotEmpty().WithMessage("O numero da personalizacao deve ser informado.")
                                                                End Sub)

            ' Present values get the range check instead. For example, codigoEmpresa = 0 skips the
            ' block above and fails here, -5 also fails, and 1 passes.
            [When](Function(c) Not IsNothing(c.codigoEmpresa), Sub()
                                                                 RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0).WithMessage("O codigo da empresa deve ser numerico e maior que zero.")
                                                             End Sub)
            [When](Function(c) Not IsNothing(c.codigoProduto), Sub()
                                                                 RuleFor(Function(c) c.codigoProduto).GreaterThan(0).WithMessage("O codigo do produto deve ser numerico e maior que zero.")
                                                             End Sub)
            [When](Function(c) Not IsNothing(c.numeroPersonalizacao), Sub()
                                                                        RuleFor(Function(c) c.numeroPersonalizacao).GreaterThan(0).WithMessage("O numero da personalizacao deve ser numerico e maior que zero.")
                                                                    End Sub)
        End Sub

    End Class

#End Region

End Namespace
