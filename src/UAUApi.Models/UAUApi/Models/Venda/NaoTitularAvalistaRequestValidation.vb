' Validates the person code and type of a NaoTitularAvalistaRequest with FluentValidation. Each
' rule is registered inside a When block, so it is evaluated only when its property is greater
' than zero.
Imports FluentValidation
Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda
    Public Class NaoTitularAvalistaRequestValidation
        Inherits AbstractValidator(Of NaoTitularAvalistaRequest)

        Public Sub New()


            ' A codPessoa of zero or below skips this whole block, so no message about the person
            ' code is produced.
            [When](Function(c) c.codPessoa > 0, Sub()
                                                    RuleFor(Function(c As NaoTitularAvalistaRequest) c.codPessoa) _
                                                        .NotNull().WithMessage("O código da pessoa não pode estar vazio.") _
                                                        .NotEmpty().WithMessage("O código da pessoa não pode estar em branco.") _
                                                        .GreaterThan(0).WithMessage("O código da pessoa deve ser maior que 0.")
                                                End Sub)

            ' A Tipo of 0 skips the check, 1 and 2 pass, and any other positive value, such as 3,
            ' fails with the type message.
            [When](Function(c) c.Tipo > 0, Sub()
                                               RuleFor(Function(c As NaoTitularAvalistaRequest) c.Tipo) _
                                                   .Must(Function(c As Byte) c = 1 Or c = 2).WithMessage("O tipo deve ser: 1 - Não titular ou 2 - Avalista.")
                                           End Sub)

        End Sub

    End Class
End Namespace
