' Defines the request for saving a person's phones, along with two validators.
' RequestManterTelefoneValidator is the one the attribute selects, and it checks only Numero.
' ManterTelefoneValidator checks one ManterTelefone at a time and is not referenced by the request
' validator. Each per-phone rule runs only when its field is set, so a phone entry with every
' field empty passes.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Pessoa

    <Validator(GetType(RequestManterTelefoneValidator))>
    Public Class RequestManterTelefone
        <Required>
        Public Property Numero As Integer
        <Required>
        Public Property Telefones As List(Of ManterTelefone)
    End Class

    ''' <summary>
    ''' Validates the optional fields of one phone entry. Each rule is wrapped in When, so a Nothing
    ''' value skips its checks rather than failing them.
    ''' </summary>
    Public Class ManterTelefoneValidator
        Inherits AbstractValidator(Of ManterTelefone)

        Public Sub New()


            ' Telefone is checked only when present. With no cascade mode set here, a value can
            ' fail the length check and the digit check together and report both messages.
            Me.When(Function(c) Not IsNothing(c.Telefone), Function()
                                                            ' Limits the number to 11 characters before
                                                            ' requiring it to parse as a Long. "11987654321"
                                                            ' passes both checks, while "(11)98765-4321" fails
                                                            ' both.
                                                            Return RuleFor(Function(c) c.Telefone) _
                                                            .MaximumLength(11) _
                                                            .WithMessage("O número do telefone não pode passar de 11 dígitos.") _
                                                            .Must(Function(c)
                                                                      ' Telefone is already text, so ToString hands the
                                                                      ' same characters to the parse.
                                                                      Dim TestaNumero As String = c.ToString
                                                                      Dim n As Long = 0
                                                                      ' The parsed value is thrown away; only whether the
                                                                      ' parse succeeds matters. "98765-4321" fails because
                                                                      ' of the dash.
                                                                      Return Long.TryParse(TestaNumero, n)
                                                                  End Function) _
                                                            .WithMessage("O telefone não deve conter nenhum caractere especial.")
                                                        End Function)

            ' Only the length of DDD is checked, so up to 4 characters of any kind are accepted.
            Me.When(Function(c) Not IsNothing(c.DDD), Function()
                                                       Return RuleFor(Function(c) c.DDD) _
                                                           .MaximumLength(4) _
                                                           .WithMessage("O código do DDD não pode passar de 4 dígitos.")
                                                   End Function)

            ' Complemento may be absent, but when present it is capped at 50 characters.
            Me.When(Function(c) Not IsNothing(c.Complemento), Function()
                                                               Return RuleFor(Function(c) c.Complemento) _
                                                               .MaximumLength(50) _
                                                               .WithMessage("O complemento não deve ter mais de 50 caracteres.")
                                                           End Function)


            ' The bounds are cast to Short to match the property's type. Values 0 through 8 pass
            ' and 9 fails.
            Me.When(Function(c) Not IsNothing(c.Tipo), Function()
                                                        Return RuleFor(Function(c) c.Tipo) _
                                                            .InclusiveBetween(CShort(0), CShort(8)) _
                                                            .WithMessage("O tipo do telefone deve ser um dos seguintes: 0 - Residencial, 1 - Comercial, 2 - Celular, 3 - Recado, 4 - Fax, 5 - Bip, 6 - Telex, 7 - Outros, 8 - Fone/Fax")
                                                    End Function)

            ' Principal is a byte flag, so 0 or 1 passes and 2 fails.
            Me.When(Function(c) Not IsNothing(c.Principal), Function()
                                                             Return RuleFor(Function(c) c.Principal) _
                                                            .InclusiveBetween(CByte(0), CByte(1)) _
                                                            .WithMessage("O Principal deve ser um dos seguintes: 0 - Não, 1 -Sim")
                                                         End Function)
        End Sub
    End Class

    ''' <summary>
    ''' Checks only Numero, with the same range rule the delete request uses. Per-phone checks are
    ''' not attached to Telefones.
    ''' </summary>
    Public Class RequestManterTelefoneValidator
        Inherits AbstractValidator(Of RequestManterTelefone)

        Public Sub New()
            RuleFor(Function(x) x.Numero).Cascade(CascadeMode.Stop).
                NotNull().WithMessage("O código da pessoa não pode estar vazio.").
                InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da pessoa deve estar no intervalo entre 1 e " & Integer.MaxValue)


        End Sub

    End Class

End Namespace
