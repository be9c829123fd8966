' Checks a request that changes the key delivery date, using FluentValidation. Each field gets two
' mutually exclusive conditional rules: one runs when the value is Nothing and one runs when it is
' present. A missing value therefore reports "must be informed", and a present value is
' range-checked instead. For example, a null codigoEmpresa fails NotEmpty with the first message,
' while a codigoEmpresa of 0 reaches GreaterThan(0) and gets the "maior que zero" message.
Imports FluentValidation
Namespace UAUApi.Models.Espelho
Public Class AlterarDataEntregaChavesRequestValidation
    Inherits AbstractValidator(Of AlterarDataEntregaChavesRequest)
    Public Sub New()
        'NotNull 
        [When](Function(c) IsNothing(c.codigoEmpresa), Function()
                                                         Return _
                                RuleFor(Function(c) c.codigoEmpresa).
                                NotEmpty().WithMessage("O codigo da empresa deve ser informado.")
                                                     End Function)
        [When](Function(c) IsNothing(c.codigoProduto), Function()
                                                         Return _
                                RuleFor(Function(c) c.codigoProduto).
                                NotEmpty().WithMessage("O codigo do produto deve ser informado.")
                                                     End Function)
        [When](Function(c) IsNothing(c.numeroPersonalizacao), Function()
                                                                Return _
                                RuleFor(Function(c) c.numeroPersonalizacao).
                                NotEmpty().WithMessage("O numero da personalizacao deve ser informado.")
                                                            End Function)
        ' dataEntregaChaves has only this null branch, so a non-null date passes without any
        ' further check.
        [When](Function(c) IsNothing(c.dataEntregaChaves), Function()
                                                             Return _
                                RuleFor(Function(c) c.dataEntregaChaves).
                                NotEmpty().WithMessage("A data de entrega das chaves deve ser informada.")
                                                         End Function)
        'Not Empty
        [When](Function(c) Not IsNothing(c.codigoEmpresa), Function()
                                                             ' A present value must be strictly positive: 1
                                                             ' passes, while 0 or -3 fail with this message.
                                                             Return _
                                RuleFor(Function(c) c.codigoEmpresa).
                                    GreaterThan(0).WithMessage("O codigo da empresa deve ser numerico e maior que zero.")
                                                         End Function)
        [When](Function(c) Not IsNothing(c.codigoProduto), Function()
                                                             Return _
                                RuleFor(Function(c) c.codigoProduto).
                                    GreaterThan(0).WithMessage("O codigo do produto deve ser numerico e maior que zero.")
                                                         End Function)

        [When](Function(c) Not IsNothing(c.numeroPersonalizacao), Function()
                                                                    Return _
                                RuleFor(Function(c) c.numeroPersonalizacao).
                                    GreaterThan(0).WithMessage("O numero da personalizacao deve ser numerico e maior que zero.")
                                                                End Function)

        ' observacao is optional; a null value skips validation, and a non-null one is limited to
        ' 255 characters, so 256 fails.
        [When](Function(c) Not IsNothing(c.observacao), Function()
                                                          Return _
                                RuleFor(Function(c) c.observacao).
                                    MaximumLength(255).WithMessage("A observação da alteração deve ter no máximo 255 caracteres.")
                                                      End Function)

    End Sub
End Class
End Namespace
