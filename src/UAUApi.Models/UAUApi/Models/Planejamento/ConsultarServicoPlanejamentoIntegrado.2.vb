' Declares the external-code filter for querying integrated planning services, and a validator
' that requires CodigoExterno and caps it at 20 characters.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento

#Region "Classes"

    ''' <summary>
    ''' Consulta dos serviços planejamento integrado
    ''' </summary>
    Partial Public Class ConsultarServicoPlanejamentoIntegrado

        ''' <summary>
        ''' Código externo do serviço
        ''' </summary>
        Public Property CodigoExterno As String

    End Class

#End Region

#Region "Validations"

    Public Class ConsultarServicoPlanejamentoIntegradoValidation
        Inherits AbstractValidator(Of ConsultarServicoPlanejamentoIntegrado)

        Public Sub New()

            ' The two guards are exact opposites, so each value meets exactly one rule: a null or
            ' empty value gets the required message, and whitespace such as " " counts as
            ' informed.
            [When](Function(c) String.IsNullOrEmpty(c.CodigoExterno),
                 Sub()

                     RuleFor(Function(c) c.CodigoExterno) _
                        .NotEmpty() _
                        .WithMessage("O código externo deve ser informado.")

                 End Sub)

            [When](Function(c) Not String.IsNullOrEmpty(c.CodigoExterno),
                 Sub()

                     ' A 20-character code passes; a 21-character code fails with the length
                     ' message.
                     RuleFor(Function(c) c.CodigoExterno) _
                        .MaximumLength(20) _
                        .WithMessage("O código externo deve ter no máximo 20 caracteres.")

                 End Sub)

        End Sub

    End Class

#End Region

End Namespace
