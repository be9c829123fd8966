' Declares FluentValidation rules for an AtualizarServicoPlanejamento request: a positive company
' number and six text codes, each checked for presence and, except Usuario, for a maximum length.
' The constructor registers every rule once, and each When condition is evaluated again for every
' instance validated, so a field's rule runs only when its condition holds for that object. Errors
' carry the Portuguese messages given to WithMessage.
Imports FluentValidation

Namespace UAUApi.Models.Planejamento

#Region "Classes"

#If False Then ' repeat of AtualizarServicoPlanejamento; the fuller copy in AtualizarServicoPlanejamento.vb is built
    Public Class AtualizarServicoPlanejamento

        Public Property Empresa As Short

        Public Property Obra As String

        Public Property Produto As String

        Public Property Contrato As String

        Public Property Item As String

        Public Property Servico As String

        Public Property Usuario As String

    End Class
#End If

#End Region

#Region "Validations"

    ''' <summary>
    ''' Each string field has a required rule for a null or empty value and a length rule under Not
    ''' IsNothing. An empty value passes the length rule, so each field reports at most one message.
    ''' </summary>
    Public Class AtualizarServicoPlanejamentoValidation
        Inherits AbstractValidator(Of AtualizarServicoPlanejamento)

        ''' <summary>
        ''' The required rule runs only when a value is null or empty, and the length rule runs
        ''' whenever it is not Nothing. A string of spaces such as "   " is neither null nor empty,
        ''' so it skips the required rule and is judged only by its length.
        ''' </summary>
        Public Sub New()

            ' Empresa is a Short, so its boxed value is never Nothing and this guard holds for
            ' every instance; 0 or any negative number fails, while 1 passes.
            [When](Function(c) Not IsNothing(c.Empresa),
                 Sub()

                     RuleFor(Function(c) c.Empresa) _
                        .GreaterThan(0S) _
                        .WithMessage("O código da empresa é inválido.")

                 End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Obra),
                 Sub()

                     RuleFor(Function(c) c.Obra) _
                        .NotEmpty() _
                        .WithMessage("O codigo da obra deve ser informado.")

                 End Sub)

            ' With a limit of 5, "12345" passes and "123456" fails; a null Obra skips this rule
            ' and is reported only by the required rule above.
            [When](Function(c) Not IsNothing(c.Obra),
                 Sub()

                     RuleFor(Function(c) c.Obra) _
                        .MaximumLength(5) _
                        .WithMessage("O código da obra deve ter no máximo 5 caracteres.")

                 End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Produto),
                 Sub()

                     RuleFor(Function(c) c.Produto) _
                        .NotEmpty() _
                        .WithMessage("O código do produto deve ser informado.")

                 End Sub)

            ' Produto, Contrato and Servico share a 10-character limit, so an 11-character code
            ' fails here with that field's own message.
            [When](Function(c) Not IsNothing(c.Produto),
                 Sub()

                     RuleFor(Function(c) c.Produto) _
                        .MaximumLength(10) _
                        .WithMessage("O código do produto deve ter no máximo 10 caracteres.")

                 End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Contrato),
                 Sub()

                     RuleFor(Function(c) c.Contrato) _
                        .NotEmpty() _
                        .WithMessage("O código do contrato deve ser informado.")

                 End Sub)

            [When](Function(c) Not IsNothing(c.Contrato),
                 Sub()

                     RuleFor(Function(c) c.Contrato) _
                        .MaximumLength(10) _
                        .WithMessage("O código do contrato deve ter no máximo 10 caracteres.")

                 End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Item),
                 Sub()

                     RuleFor(Function(c) c.Item) _
                        .NotEmpty() _
                        .WithMessage("O código do item deve ser informado.")

                 End Sub)

            ' Item allows the longest code, up to 50 characters; 51 characters fail.
            [When](Function(c) Not IsNothing(c.Item),
                 Sub()

                     RuleFor(Function(c) c.Item) _
                        .MaximumLength(50) _
                        .WithMessage("O código do item deve ter no máximo 50 caracteres.")

                 End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.Servico),
                 Sub()

                     RuleFor(Function(c) c.Servico) _
                        .NotEmpty() _
                        .WithMessage("O codigo do serviço deve ser informado.")

                 End Sub)

            [When](Function(c) Not IsNothing(c.Servico),
                 Sub()

                     RuleFor(Function(c) c.Servico) _
                        .MaximumLength(10) _
                        .WithMessage("O código do serviço deve ter no máximo 10 caracteres.")

                 End Sub)


            ' Usuario has only the required rule, so any non-empty value passes whatever its
            ' length.
            [When](Function(c) String.IsNullOrEmpty(c.Usuario),
                 Sub()

                     RuleFor(Function(c) c.Usuario) _
                        .NotEmpty() _
                        .WithMessage("O código do usuário deve ser informado.")

                 End Sub)

        End Sub

    End Class

#End Region

End Namespace
